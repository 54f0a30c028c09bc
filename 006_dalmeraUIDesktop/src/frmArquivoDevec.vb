' Exports per-customer energy consumption for a chosen month to a delimited text file, and
' optionally to a second "PME" file. On load the form fetches company data, reads a base folder
' from configuration and builds default file names from the company CNPJ digits and a month. The
' generate button reads rows either from the tempaneel table or from the query built by
' fRetornaView_DEVEC, and writes one line per row in a layout chosen by gstrEmpresa_UF. The
' form-level fields sCNPFEmpresa, strPath and the file-name fields carry state between the load,
' folder, date and generate handlers, so Load must have run before the others.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmArquivoDevec
    Inherits System.Windows.Forms.Form
    Dim intBcoId As Integer
    Dim iintBanID
    Dim strsql As String
    Dim istrMesAnoAnt As String

    Dim strBanco As String
    ''' <summary>
    ''' Filled from the "dir.geracao.banco" setting and joined to file names with no separator, so
    ''' the configured value must already end with one.
    ''' </summary>
    Dim strPath As String
    Dim strTabela As String

    Dim intBanID As String
    Dim lngSequencial As Integer

    Dim strNomeArquivo As String
    Dim strNomeArquivoSecundario As String
    Dim strNomeArquivoSecundario_pme As String

    Dim strExtensaoArq As String

    Dim strConvenio As String
    Dim strNrBco As String
    Dim strNmBco As String

    ''' <summary>
    ''' Public so the caller can set it before the form loads, because Load reads it when it builds
    ''' the PME file name.
    ''' </summary>
    Public sRemessaBoleto As String


    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    ''' <summary>
    ''' Filled by sDadosEmpresa in Load and used in file names and SC records; in Quarinix mode each
    ''' row overwrites it, so a later date change builds the file name from the last row's CNPJ.
    ''' </summary>
    Dim sCNPFEmpresa As String
    Dim scpfCNPF As String

    Dim sFiltraBancos As String

    Private Sub cmdfechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdfechar.Click
        Me.Close()
    End Sub


    Private Sub cmdImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
        sGeraArquivo()
    End Sub

    ''' <summary>
    ''' Writes the main export file and then, if chk_pme is ticked, the PME file, updating the
    ''' progress bar per row; any exception shows Err.Description, and the cursor is reset in
    ''' Finally.
    ''' </summary>
    Private Sub sGeraArquivo()
        Dim intrecord As Integer
        Dim strRecord As String
        Dim strRecord_1 As String
        Dim strDir As String
        Dim strDir_pme As String
        Dim intArquivo As Short

        Dim strDataVencimento As String
        Dim strCpfCnpj As String
        Dim strValorDocumento As String
        Dim dblValorATitulo As Double

        Dim intseqReg As Integer
        Dim strseqRegistro As String
        Dim strGrupo As String
        Dim strValorConsumoPts As String
        Dim strValorConsumoFora As String
        Dim strValorConsumo As String

        Dim strModelo As String
        Dim strSerie As String
        Dim strEndereco As String
        Dim strNumero As String

        Dim strCEP As String
        Dim strBairro As String
        Dim strCidade As String
        Dim strUF As String
        Dim strComplemento As String

        Dim strNumeroCliente As String
        Dim strInscEstadual As String
        Dim strUnidConsumidora As String
        Dim strcanalcomunicacao As String
        Dim strSituacao As String
        Dim strQtdDiasDebito As String

        Dim strMsg As String
        Dim rsLote As DataTable
        Dim intContRegArq As Integer

        Dim strQuarinix As String
        Dim strCNPJBancoQuarinix As String
        Dim strno_conta As String

        Dim strInstrucao_1 As String
        Dim strInstrucao_2 As String
        Dim strMatric_cliente As String
        Dim strEspecieTot As String
        Dim strEspecie As String
        Dim strEA As String
        Dim strCarteira_bb As String
        Dim strNr_seq_remessa As String
        Dim strUltimoNrArquivo As String
        Dim strNumArqGerado As String
        Dim strPosUltimoNrArq As String

        Dim strNomeCliente As String

        Dim rsaltera As DataTable

        Dim AnoMes As String

        Dim EntBancos As New ENTIDADE.entidadeAtualizaBancoDados
        Dim RepBancos As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                txtDir.Focus()
                Exit Sub
            End If

            strDir = Trim(txtDir.Text)
            strDir_pme = Trim(txt_dir_pme.Text)

            Me.Cursor = Cursors.WaitCursor


            ' OpenMode.Output creates the file or truncates an existing one, so a rerun replaces
            ' the previous export.
            intArquivo = FreeFile()
            FileOpen(intArquivo, strDir, OpenMode.Output) 'Abre arquivo

            intContRegArq = 0

            ' Quarinix mode reads every row of tempaneel as is; otherwise the rows come from the
            ' view, filtered by tariff code and by the month in dtpIni.
            If chk_quarinix.Checked Then
                strsql = ""
                strsql = strsql & "SELECT * FROM tempaneel "
                EntBancos.QUERY_NAME = strsql
                rsLote = RepBancos.Consultar(EntBancos)
            Else
                strsql = ""
                ' The fragment begins with AND and uses the alias nf, so it only works when
                ' combined with the query text fRetornaView_DEVEC returns.
                strsql = strsql & " AND  (nf.TA LIKE '%A3%' "
                strsql = strsql & " OR nf.TA Like '%A2%' "
                strsql = strsql & " OR nf.TA LIKE '%AL%' "
                strsql = strsql & " OR nf.TA Like '%A3A%') "
                strsql = strsql & " AND nf.mesano = '" & VB6.Format(dtpIni.Value, "MM/YYYY") & "'"
                EntBancos.QUERY_NAME = fRetornaView_DEVEC(strsql, "NF", True)
                rsLote = RepBancos.Consultar(EntBancos)
            End If

            ' With no rows the loop is skipped, but the file is still created empty and the
            ' success message still appears.
            If rsLote.Rows.Count > 0 Then
                pgb.Value = 0
                pgb.Minimum = 0
                pgb.Maximum = rsLote.Rows.Count
                For Each row As DataRow In rsLote.Rows()
                    ' In Quarinix mode the CNPJ at the start of each SC record comes from the row
                    ' instead of from the company data.
                    If chk_quarinix.Checked Then sCNPFEmpresa = Trim(IIf(IsDBNull(row("cnpj")), "", row("cnpj")))

                    strGrupo = Trim(IIf(IsDBNull(row("Grupo")), "", row("Grupo")))
                    strUF = Trim(IIf(IsDBNull(row("zona")), "", row("zona")))
                    ' Leading "0" characters are removed from the zone, so "01" becomes "1" while
                    ' "10" stays "10". The result then leads the consumer
                    ' unit key, followed by livro and conta.
                    strUF = strUF.TrimStart("0"c)
                    strUnidConsumidora = strUF & Trim(IIf(IsDBNull(row("livro")), "", row("livro"))) & Trim(IIf(IsDBNull(row("conta")), "", row("conta")))

                    ' Null columns count as 0; for example, ponta 120 plus fora ponta 80 gives
                    ' "200", which the next line turns into "200,000". A text that already has a
                    ' comma is left unchanged.
                    strValorConsumo = IIf(IsDBNull(row("consumo_ponta")), 0, row("consumo_ponta")) + IIf(IsDBNull(row("consumo_fora_ponta")), 0, row("consumo_fora_ponta"))
                    If InStr(strValorConsumo, ",") = 0 Then strValorConsumo = strValorConsumo & ",000"

                    strValorConsumoFora = IIf(IsDBNull(row("kwh_faturado")), 0, row("kwh_faturado"))
                    If InStr(strValorConsumoFora, ",") = 0 Then strValorConsumoFora = strValorConsumoFora & ",000"

                    ' SC records hold six semicolon-separated fields: the CNPJ with dots, slashes
                    ' and hyphens removed (so "1.2/3-4" becomes "1234"), the month as YYYYMM, the
                    ' customer document, the consumer unit, the consumption and the sequence
                    ' number.
                    If gstrEmpresa_UF = "SC" Then
                        intContRegArq = intContRegArq + 1
                        strRecord = Replace(Replace(Replace(sCNPFEmpresa, ".", ""), "/", ""), "-", "") & ";"
                        strRecord = strRecord & VB6.Format(dtpIni.Value, "YYYYMM") & ";"

                        strRecord = strRecord & (PreparaCampo(Replace(Replace(Replace(Trim(IIf(IsDBNull(row("cpf_cnpj")), "", row("cpf_cnpj"))), ".", ""), "/", ""), "-", ""), 0, 14, "0")) & ";"
                        strRecord = strRecord & strUnidConsumidora & ";"

                        ' Group B rows report kwh_faturado; every other group reports the summed
                        ' ponta and fora ponta consumption.
                        If strGrupo = "B" Then
                            strRecord = strRecord & strValorConsumoFora & ";"
                        Else
                            strRecord = strRecord & strValorConsumo & ";"
                        End If
                        ' The 1-based counter ends the record with no trailing semicolon, and it
                        ' counts every row written.
                        strRecord = strRecord & intContRegArq
                    Else
                        '*******************************
                        '*****Gerar Arquivo Aneel *****
                        '*******************************
                        intContRegArq = intContRegArq + 1

                        ' The other layout has two fields: the cleaned customer document, then the
                        ' consumption with its comma replaced by "V" before PreparaCampo_Aneel, so
                        ' "200,000" is passed as "200V000".
                        strRecord = PreparaCampo(Replace(Replace(Replace(Trim(IIf(IsDBNull(row("cpf_cnpj")), "", row("cpf_cnpj"))), ".", ""), "/", ""), "-", ""), 0, 14, "0") & ";"
                        If strGrupo = "B" Then
                            strRecord = strRecord & PreparaCampo_Aneel(Replace(strValorConsumoFora, ",", "V"), 1, 14, "0")
                        Else
                            strRecord = strRecord & PreparaCampo_Aneel(Replace(strValorConsumo, ",", "V"), 1, 14, "0")
                        End If
                    End If

                    ' PrintLine appends a line terminator, so each row becomes one line, written
                    ' in the order of rsLote.
                    PrintLine(intArquivo, strRecord)
                    pgb.Value = pgb.Value + 1
                Next
            End If
            FileClose(intArquivo)

            ' The PME file is written only after the main file has been closed, with a fresh
            ' counter, and its rows come from fRetornaView_Recebimentos filtered by an empty FLGST
            ' and the same month.
            If chk_pme.Checked = True Then

                Me.Cursor = Cursors.WaitCursor
                intArquivo = FreeFile()
                FileOpen(intArquivo, strDir_pme, OpenMode.Output) 'Abre arquivo

                intContRegArq = 0

                strsql = ""
                strsql = strsql & " AND nf.FLGST = '' "
                strsql = strsql & " AND nf.mesano = '" & VB6.Format(dtpIni.Value, "MM/YYYY") & "'"
                EntBancos.QUERY_NAME = fRetornaView_Recebimentos(strsql, "NF", True)
                rsLote = RepBancos.Consultar(EntBancos)


                If rsLote.Rows.Count > 0 Then
                    pgb.Value = 0
                    pgb.Minimum = 0
                    pgb.Maximum = rsLote.Rows.Count
                    For Each row As DataRow In rsLote.Rows()

                        Dim strendereco_terc As String
                        Dim strnumero_terc As String
                        Dim strbairro_terc As String
                        Dim strcidade_terc As String
                        Dim struf_terc As String
                        Dim sTerceiro As String

                        strendereco_terc = Trim(IIf(IsDBNull(row("end")), "", row("end")))
                        strnumero_terc = Trim(IIf(IsDBNull(row("numero")), "", row("numero")))
                        strbairro_terc = Trim(IIf(IsDBNull(row("bairro")), "", row("bairro")))
                        strcidade_terc = Trim(IIf(IsDBNull(row("cidade")), "", row("cidade")))
                        struf_terc = Trim(IIf(IsDBNull(row("uf")), "", row("uf")))

                        ' The address parts are joined with " - ", and an empty part still keeps
                        ' its separators.
                        sTerceiro = strendereco_terc & " - " & strnumero_terc & " - " & strbairro_terc & " - " & strcidade_terc & " - " & struf_terc


                        intContRegArq = intContRegArq + 1
                        ' The PME fields are joined with no delimiter; only kwh_faturado and the
                        ' counter go through PreparaCampo, with widths 14 and 10.
                        strRecord = Replace(Replace(Replace(Trim(IIf(IsDBNull(row("cpf_cnpj")), "", row("cpf_cnpj"))), ".", ""), "/", ""), "-", "")
                        strRecord = strRecord & Replace(Replace(Replace(Trim(IIf(IsDBNull(row("IE")), "", row("IE"))), ".", ""), "/", ""), "-", "")
                        strRecord = strRecord & IIf(IsDBNull(row("nome")), "", row("nome"))
                        strRecord = strRecord & sTerceiro
                        strRecord = strRecord & PreparaCampo(Trim(IIf(IsDBNull(row("kwh_faturado")), 0, row("kwh_faturado"))), 0, 14, "0")
                        strRecord = strRecord & PreparaCampo(intContRegArq, 0, 10, "0")

                        PrintLine(intArquivo, strRecord)
                        pgb.Value = pgb.Value + 1
                    Next
                End If
                FileClose(intArquivo)
                Me.Cursor = Cursors.Default

            End If

            ' Reached only after both files have been written and closed.
            MessageBox.Show("Arquivo gerado com sucesso!", "Aviso do Sistema", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub

        Catch excpt As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sGeraArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A nonzero handle means FreeFile ran, so the open file is closed before the handler
            ' leaves.
            If intArquivo <> 0 Then FileClose(intArquivo)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cbSalvarArq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSalvarArq.Click
        Try
            If Me.fbdBanco.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' When strNomeArquivo is empty, the default names built in Load are kept and only the
            ' folder changes; both text boxes are set to the folder that was picked.
            Me.txtDir.Text = Me.fbdBanco.SelectedPath & "\" & IIf(strNomeArquivo = "", strNomeArquivoSecundario, strNomeArquivo)

            Me.txt_dir_pme.Text = Me.fbdBanco.SelectedPath & "\" & IIf(strNomeArquivo = "", strNomeArquivoSecundario_pme, strNomeArquivo)

            Exit Sub

        Catch excpt As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    ''' <summary>
    ''' Picks ".TXT" for SC and ".CSV" for other states, then builds both default paths from the
    ''' company data and the configured folder.
    ''' </summary>
    Private Sub frmArquivoAneel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            Dim strExtensao As String = ""
            If gstrEmpresa_UF = "SC" Then
                strExtensao = ".TXT"
            Else
                strExtensao = ".CSV"
            End If

            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, sCNPFEmpresa, "")

            ' The picker shows only month and year, which fits the monthly granularity of the
            ' queries and file names.
            dtpIni.CustomFormat = "MM/yyyy"
            strPath = GetConfig("dir.geracao.banco", Nothing, Nothing, "")

            ' For example, CNPJ digits "1234" and a picker month as yyyyMM give "1234-yyyyMM.CSV"
            ' outside SC.
            strNomeArquivoSecundario = Replace(Replace(Replace(sCNPFEmpresa, ".", ""), "/", ""), "-", "") & "-" & Format(dtpIni.Value, "yyyyMM") & strExtensao
            ' The PME name uses the current date as yyMM rather than the picked month, and
            ' dtpIni_ValueChanged does not rebuild it.
            strNomeArquivoSecundario_pme = IIf(sRemessaBoleto = "B", "PME", "PME") & "-" & Replace(Replace(Replace(sCNPFEmpresa, ".", ""), "/", ""), "-", "") & "-" & Format(Date.Now, "yyMM") & strExtensao


            txtDir.Text = strPath & strNomeArquivoSecundario
            txt_dir_pme.Text = strPath & strNomeArquivoSecundario_pme

        Catch excpt As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmArquivoAneel_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Only shows or hides the PME path box; sGeraArquivo reads chk_pme itself to decide whether to
    ''' write the second file.
    ''' </summary>
    Private Sub chk_pme_CheckedChanged(sender As Object, e As EventArgs) Handles chk_pme.CheckedChanged
        If chk_pme.Checked = False Then
            txt_dir_pme.Visible = False
        Else
            txt_dir_pme.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds only the main file name for the new month and puts it under strPath, which replaces
    ''' any folder chosen through cbSalvarArq.
    ''' </summary>
    Private Sub dtpIni_ValueChanged(sender As Object, e As EventArgs) Handles dtpIni.ValueChanged
        Try

            Dim strExtensao As String = ""
            If gstrEmpresa_UF = "SC" Then
                strExtensao = ".TXT"
            Else
                strExtensao = ".CSV"
            End If

            strNomeArquivoSecundario = Replace(Replace(Replace(sCNPFEmpresa, ".", ""), "/", ""), "-", "") & "-" & Format(dtpIni.Value, "yyyyMM") & strExtensao
            txtDir.Text = strPath & strNomeArquivoSecundario

            Exit Sub
        Catch excpt As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: dtpIni_ValueChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class
