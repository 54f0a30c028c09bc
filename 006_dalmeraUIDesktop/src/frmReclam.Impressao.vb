' Sets up the complaint form's filter list, locks the region from a typed route code, and builds
' the complaint report. sCriaTabelaAuxiliarRelatorio drops and recreates the work table
' AUX_REL_RECLAMACAO. lPrint later reads every row of that table and copies it into an in-memory
' table that adds an image column. It then hands that table to a Crystal Reports document shown in
' frmViewRelatorios. Both database paths set a SQL string on the QUERY_NAME of a shared request
' object and pass that object to a repository. Each method catches its own exceptions, shows them
' in a message box and returns without rethrowing, so callers carry on.
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmReclam
    Inherits System.Windows.Forms.Form

#Region " Declarar Variaveis Locais"
#End Region

#Region " Declarar Objetos "
#End Region

#Region " Funções que Componentes ativos estão utilizando "

    ''' <summary>
    ''' Rebuilds the complaint-type filter list from tipo_reclamacao. Each ListView row shows the
    ''' type name and keeps its numeric id in a second, hidden subitem, so code that reads the
    ''' selection can recover the id from SubItems(1).
    ''' </summary>
    Private Sub EncheTipoReclamacao()
        Dim Item As ListViewItem
        Dim lCod As Integer
        Dim sText As String
        Dim sQuery As String

        Try
            With lvsFiltroTipoReclam
                .Items.Clear()
                ' Columns are created only on the first call. Later calls clear just the items, so
                ' repeated refreshes do not stack duplicate header pairs.
                If Not .Columns.Count > 1 Then
                    ' 3500 twips is about 233 pixels at 96 DPI, the usual screen setting.
                    .Columns.Add("", "Descrição", CInt(VB6.TwipsToPixelsX(3500)))
                    ' Zero width hides the Código column while still storing the id in it.
                    .Columns.Add("", "Código", CInt(VB6.TwipsToPixelsX(0)))
                End If
            End With
            sQuery = ""
            sQuery = sQuery & "SELECT id, nome "
            sQuery = sQuery & "  FROM tipo_reclamacao "
            ' Rows come back sorted by id and then by name, and the list keeps that order because
            ' items are appended as they are read.
            sQuery = sQuery & "ORDER BY id ASC, nome ASC "

            objAtualizaBancoDados.QUERY_NAME = sQuery
            ' dt is not declared in this method, so the query result is stored in a variable
            ' outside it and replaces whatever it held before.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            For Each rwDados As DataRow In dt.Rows
                ' A null id becomes 0 and a null name becomes an empty string, so every row still
                ' produces a list item. For example, id 3 with name " Vazamento " gives the text
                ' "Vazamento" and the subitem "3".
                lCod = CInt(IIf(IsDBNull(rwDados("id")), 0, rwDados("id")))
                sText = Trim(CStr(IIf(IsDBNull(rwDados("nome")), "", rwDados("nome"))))
                Item = lvsFiltroTipoReclam.Items.Add(sText)
                ' Items.Add(text) creates an item whose only subitem is the text itself, so Count
                ' is 1 here and the Insert branch puts the id at index 1, under the Código column.
                If Item.SubItems.Count > 1 Then
                    Item.SubItems(1).Text = CStr(lCod)
                Else
                    Item.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(lCod)))
                End If
            Next

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrid" & vbNullString,
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the region combo entry from the first four digits of the route, but only when the
    ''' route has exactly eight characters once dots and outer spaces are removed. For example,
    ''' "0017.0001" becomes "00170001", which has length 8, so VlrRota is "0017" and index 1 is
    ''' selected.
    ''' </summary>
    Private Sub TravaRotaRegiao()
        Try
            If Len(Trim(Replace(txtRota.Text, ".", ""))) = 8 Then
                Dim VlrRota As String
                'Limpando a Rota para pegar somente os 4 dígitos sem o separador. Fica mais fácil a analise!!!
                VlrRota = Strings.Left(txtRota.Text, 4)

                ' The locking applies only to one company, identified by the abbreviation in
                ' gstrEmpresa_Sigla. For any other company the region selection is left untouched.
                If gstrEmpresa_Sigla = "SELRITRA" Then
                    'Trava "NORTE"
                    If VlrRota = "0001" Or _
                        VlrRota = "0002" Or _
                        VlrRota = "0003" Or _
                        VlrRota = "0004" Or _
                        VlrRota = "0005" Or _
                        VlrRota = "0006" Or _
                        VlrRota = "0007" Or _
                        VlrRota = "0008" Or _
                        VlrRota = "0009" Or _
                        VlrRota = "0011" Or _
                        VlrRota = "0013" Or _
                        VlrRota = "0014" Or _
                        VlrRota = "0015" Or _
                        VlrRota = "0016" Or _
                        VlrRota = "0022" Or _
                        VlrRota = "0024" Or _
                        VlrRota = "0025" Or _
                        VlrRota = "0026" Or _
                        VlrRota = "0027" Or _
                        VlrRota = "0028" Or _
                        VlrRota = "0029" Or _
                        VlrRota = "0030" Or _
                        VlrRota = "0032" Or _
                        VlrRota = "0043" Or _
                        VlrRota = "0044" Or _
                        VlrRota = "0047" Or _
                        VlrRota = "0048" Or _
                        VlrRota = "0049" Or _
                        VlrRota = "0050" Or _
                        VlrRota = "0051" Then
                        ' The two code lists share no values, so at most one of the two
                        ' assignments runs. A code in neither list, such as "0010", leaves the
                        ' current selection unchanged.
                        cmbRegiao.SelectedIndex = 0
                    End If

                    'Trava "SUL"
                    If VlrRota = "0017" Or _
                        VlrRota = "0018" Or _
                        VlrRota = "0019" Or _
                        VlrRota = "0020" Or _
                        VlrRota = "0021" Or _
                        VlrRota = "0023" Or _
                        VlrRota = "0033" Or _
                        VlrRota = "0034" Or _
                        VlrRota = "0035" Or _
                        VlrRota = "0036" Or _
                        VlrRota = "0037" Or _
                        VlrRota = "0038" Or _
                        VlrRota = "0039" Or _
                        VlrRota = "0040" Or _
                        VlrRota = "0041" Or _
                        VlrRota = "0042" Or _
                        VlrRota = "0045" Or _
                        VlrRota = "0053" Or _
                        VlrRota = "0054" Then
                        ' Index 1 is the second combo entry, so the combo must hold at least two
                        ' items or this assignment throws and the error message is shown.
                        cmbRegiao.SelectedIndex = 1
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TravaRotaRegiao" & vbNullString,
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the name "rptReclamacaoArrec" produces output; any other name falls through and nothing
    ''' is shown. The report reads AUX_REL_RECLAMACAO, so sCriaTabelaAuxiliarRelatorio must have
    ''' created that table before this runs.
    ''' </summary>
    Private Sub lPrint(vNomeRPT As String)
        Dim dt, aux_uf, dt_imagem As DataTable
        Dim cn_imagem As DataColumn
        Dim ds As DataSet
        Dim rpt As ReportDocument
        Dim sQuery As String

        Try
            rpt = New ReportDocument

            If vNomeRPT = "rptReclamacaoArrec" Then

                ' The in-memory table repeats the 46 text columns of AUX_REL_RECLAMACAO in the
                ' same order and adds IMAGEM as a byte array. Rows.Add below fills columns by
                ' position, so a column added, removed or reordered here must be matched in that
                ' call.
                dt_imagem = New DataTable
                dt_imagem.Columns.Add("COD", GetType(String))
                dt_imagem.Columns.Add("PROTOCOLO", GetType(String))
                dt_imagem.Columns.Add("AVULSA", GetType(String))
                dt_imagem.Columns.Add("ZONA", GetType(String))
                dt_imagem.Columns.Add("LIVRO", GetType(String))
                dt_imagem.Columns.Add("CONTA", GetType(String))
                dt_imagem.Columns.Add("NOME", GetType(String))
                dt_imagem.Columns.Add("CPF_CNPJ", GetType(String))
                dt_imagem.Columns.Add("RG_IE", GetType(String))
                dt_imagem.Columns.Add("DDD", GetType(String))
                dt_imagem.Columns.Add("FONE", GetType(String))
                dt_imagem.Columns.Add("UF", GetType(String))
                dt_imagem.Columns.Add("CEP", GetType(String))
                dt_imagem.Columns.Add("CIDADE", GetType(String))
                dt_imagem.Columns.Add("DISTRITO", GetType(String))
                dt_imagem.Columns.Add("BAIRRO", GetType(String))
                dt_imagem.Columns.Add("END", GetType(String))
                dt_imagem.Columns.Add("NUMERO", GetType(String))
                dt_imagem.Columns.Add("COMPLEMENT", GetType(String))
                dt_imagem.Columns.Add("QUADRA", GetType(String))
                dt_imagem.Columns.Add("LOTE", GetType(String))
                dt_imagem.Columns.Add("DT_SOLICITACAO", GetType(String))
                dt_imagem.Columns.Add("HR_SOLICITACAO", GetType(String))
                dt_imagem.Columns.Add("COD_EXECUTOR", GetType(String))
                dt_imagem.Columns.Add("TIPO_RECLAMACAO", GetType(String))
                dt_imagem.Columns.Add("TXT_RECLAMACAO", GetType(String))
                dt_imagem.Columns.Add("PRIORIDADE", GetType(String))
                dt_imagem.Columns.Add("ORIGEM", GetType(String))
                dt_imagem.Columns.Add("REGIAO", GetType(String))
                dt_imagem.Columns.Add("RESOLVIDA", GetType(String))
                dt_imagem.Columns.Add("DT_CONCLUSAO", GetType(String))
                dt_imagem.Columns.Add("HR_CONCLUSAO", GetType(String))
                dt_imagem.Columns.Add("TXT_CONCLUSAO", GetType(String))
                dt_imagem.Columns.Add("DT_CANCELADA", GetType(String))
                dt_imagem.Columns.Add("HR_CANCELADA", GetType(String))
                dt_imagem.Columns.Add("TXT_CANCELADA", GetType(String))
                dt_imagem.Columns.Add("DT_ESTORNO", GetType(String))
                dt_imagem.Columns.Add("HR_ESTORNO", GetType(String))
                dt_imagem.Columns.Add("TXT_ESTORNO", GetType(String))
                dt_imagem.Columns.Add("PONTO_REFER", GetType(String))
                dt_imagem.Columns.Add("UNID_ID", GetType(String))
                dt_imagem.Columns.Add("CONS_ID", GetType(String))
                dt_imagem.Columns.Add("UNID", GetType(String))

                dt_imagem.Columns.Add("PROCEDENTE", GetType(String))
                dt_imagem.Columns.Add("ATENDENTE", GetType(String))
                dt_imagem.Columns.Add("DESCRICAOEXECUTOR", GetType(String))
                ' IMAGEM is the only column that is not a string, and it exists only in memory,
                ' not in the work table.
                dt_imagem.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet

                sQuery = ""
                sQuery = "SELECT * FROM AUX_REL_RECLAMACAO"
                objAtualizaBancoDados.QUERY_NAME = sQuery
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then

                    For Each tabela As DataRow In dt.Rows
                        ' Values are copied as read, including DBNull, and LImagem is used as the
                        ' IMAGEM value for every row.
                        dt_imagem.Rows.Add(tabela("COD"),
                                              tabela("PROTOCOLO"),
                                              tabela("AVULSA"),
                                              tabela("ZONA"),
                                              tabela("LIVRO"),
                                              tabela("CONTA"),
                                              tabela("NOME"),
                                              tabela("CPF_CNPJ"),
                                              tabela("RG_IE"),
                                              tabela("DDD"),
                                              tabela("FONE"),
                                              tabela("UF"),
                                              tabela("CEP"),
                                              tabela("CIDADE"),
                                              tabela("DISTRITO"),
                                              tabela("BAIRRO"),
                                              tabela("END"),
                                              tabela("NUMERO"),
                                              tabela("COMPLEMENT"),
                                              tabela("QUADRA"),
                                              tabela("LOTE"),
                                              tabela("DT_SOLICITACAO"),
                                              tabela("HR_SOLICITACAO"),
                                              tabela("COD_EXECUTOR"),
                                              tabela("TIPO_RECLAMACAO"),
                                              tabela("TXT_RECLAMACAO"),
                                              tabela("PRIORIDADE"),
                                              tabela("ORIGEM"),
                                              tabela("REGIAO"),
                                              tabela("RESOLVIDA"),
                                              tabela("DT_CONCLUSAO"),
                                              tabela("HR_CONCLUSAO"),
                                              tabela("TXT_CONCLUSAO"),
                                              tabela("DT_CANCELADA"),
                                              tabela("HR_CANCELADA"),
                                              tabela("TXT_CANCELADA"),
                                              tabela("DT_ESTORNO"),
                                              tabela("HR_ESTORNO"),
                                              tabela("TXT_ESTORNO"),
                                              tabela("PONTO_REFER"),
                                              tabela("UNID_ID"),
                                              tabela("CONS_ID"),
                                              tabela("UNID"),
                                              tabela("PROCEDENTE"),
                                              tabela("ATENDENTE"),
                                              tabela("DESCRICAOEXECUTOR"), LImagem)
                    Next
                End If
                ' The table is added to the data set even when empty, so the check below can test
                ' ds.Tables(0).
                ds.Tables.Add(dt_imagem)
                ' The data set holds a single table, renamed REL_RECLAMACAO before it is handed to
                ' the report.
                ds.Tables(0).TableName = "REL_RECLAMACAO"

                ' An empty work table ends the routine with an informational message and no report
                ' window.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' This replaces the blank ReportDocument created at the start with the typed
                ' report, which is the one given the data and parameters.
                rpt = New rptReclamacaoArrec

                rpt.SetDataSource(ds)
                ' The company header values come from variables outside this method. Each
                ' parameter name must exist in the report, or SetParameterValue throws and the
                ' error message is shown.
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Recebimento Manual"
                ' The viewer opens modally, so lPrint does not return until the report window is
                ' closed.
                frmViewRelatorios.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Lprint" & vbNullString,
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Funções que manipulam o Banco de Dados "

    ''' <summary>
    ''' Creates AUX_REL_RECLAMACAO from scratch on every call, so any rows left from an earlier
    ''' report are discarded. The DROP runs first, so if it fails the exception skips the CREATE and
    ''' the table state is whatever the failed drop left.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliarRelatorio()
        Try
            Dim sQuery As String

            sQuery = ""
            ' The backtick quoting and "IF EXISTS" are MySQL syntax, and the statement succeeds
            ' whether or not the table is already present.
            sQuery = "DROP TABLE IF EXISTS `AUX_REL_RECLAMACAO`"
            objExecAtualizaBancoDados.QUERY_NAME = sQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sQuery = ""
            ' After the drop, "IF NOT EXISTS" always finds the table missing, so the CREATE runs
            ' every time the drop succeeded.
            sQuery = sQuery & "CREATE TABLE IF NOT EXISTS `AUX_REL_RECLAMACAO` (" & vbCrLf

            ' Every column is a nullable varchar, including the dates and times. Values are stored
            ' and later printed as text, and each width caps what can be inserted; NOME, for
            ' example, holds at most 50 characters.
            sQuery = sQuery & "  `COD`           varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `PROTOCOLO`     varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `AVULSA`        varchar(5) DEFAULT NULL,  " & vbCrLf
            sQuery = sQuery & "  `ZONA`          varchar(10) DEFAULT NULL,  " & vbCrLf
            sQuery = sQuery & "  `LIVRO`         varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `CONTA`         varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `NOME`          varchar(50) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `CPF_CNPJ`      varchar(20) DEFAULT NULL,  " & vbCrLf
            sQuery = sQuery & "  `RG_IE`         varchar(20) DEFAULT NULL,  " & vbCrLf
            sQuery = sQuery & "  `DDD`           varchar(10) DEFAULT NULL,  " & vbCrLf
            sQuery = sQuery & "  `FONE`          varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `UF`            varchar(5) DEFAULT NULL,  " & vbCrLf
            sQuery = sQuery & "  `CEP`           varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `CIDADE`        varchar(50) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `DISTRITO`      varchar(50) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `BAIRRO`        varchar(50) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `END`           varchar(100) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `NUMERO`        varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `COMPLEMENT`    varchar(30) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `QUADRA`        varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `LOTE`          varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `DT_SOLICITACAO`   varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `HR_SOLICITACAO`   varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `COD_EXECUTOR`   varchar(30) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `TIPO_RECLAMACAO`   varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `TXT_RECLAMACAO`   varchar(255) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `PRIORIDADE`   varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `ORIGEM`        varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `REGIAO`        varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `RESOLVIDA`     varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `DT_CONCLUSAO`  varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `HR_CONCLUSAO`  varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `TXT_CONCLUSAO` varchar(255) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `DT_CANCELADA`  varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `HR_CANCELADA`  varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `TXT_CANCELADA` varchar(255) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `DT_ESTORNO`    varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `HR_ESTORNO`    varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `TXT_ESTORNO`   varchar(255) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `PONTO_REFER`   varchar(100) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `UNID_ID`       varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `CONS_ID`       varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `UNID`          varchar(10) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `PROCEDENTE`    varchar(20) DEFAULT NULL, " & vbCrLf
            sQuery = sQuery & "  `ATENDENTE`     varchar(20) DEFAULT NULL, " & vbCrLf
            ' The 46 columns here must stay in the same order and have the same names as those
            ' lPrint builds and reads by name; a rename on either side makes tabela(...) fail when
            ' the report is printed.
            sQuery = sQuery & "  `DESCRICAOEXECUTOR`  varchar(30) DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = sQuery
            ' The table is left empty here, and lPrint reports "no records" until rows are added
            ' to it.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliarRelatorio" & vbNullString,
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
