' Form logic that configures the screen for one of four modes, prices the rule-flagged codes,
' reads a tariff breakdown and prints two Crystal Reports built from auxiliary database tables.
' The auxiliary tables have a fixed lifecycle: sCriaTabelaAuxiliares drops and recreates them,
' sDeletaTabImpressao empties them, sInsereImpresao appends warning rows and lPrint reads them
' back into a report. Database access goes through form-level query/repository pairs whose
' QUERY_NAME is overwritten before each call. CalcCodRegEsp reads idblTotalVlrBaseCip and adds to
' idblTotalNota, so that form state must be set first. The Leave handlers reformat typed values
' and recompute consumption.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    '########################################################
    'OBJETOS PARA ATUALIZAR O BANCO DE DADOS

    '########################################################

    'Dados da Empresa

    Public WithEvents btn_Fatura_Final_Calcular As System.Windows.Forms.Button

    ''' <summary>
    ''' Sets up the tab layout for the mode code in astrTipo: "F", "R" and "RP" enable the second
    ''' main tab and remove the normal one, and any other value keeps only the normal tab. Pages are
    ''' removed from their TabPages collections, not hidden, so a later call with another mode
    ''' cannot bring them back on the same form instance.
    ''' </summary>
    Public Sub SetaParamentros(ByVal astrTipo As String)

        ' The comparison is case-sensitive, so "f" or "rp" falls to Case Else and selects the
        ' normal layout.
        Select Case astrTipo
            ' Final mode removes the re-billing sub-tab, leaving the final sub-tab, and shows only
            ' the final calculate button.
            Case "F"
                '   Finais
                tb_Faturamento_tp_Refaturamento_Fatura_Final.Enabled = True
                tb_Faturamento.TabPages.Remove(tb_Faturamento_tp_Normal)
                tb_Refaturamento_Fatura_Final.TabPages.Remove(tb_Refaturamento_Fatura_Final_Refaturamento)
                btn_Refaturamento_Calcular.Visible = False
                btn_Fatura_Final_Calcular.Visible = True
                Me.Size = New Size(850, 628)
            ' Re-billing mode keeps the re-billing sub-tab and clears chk_Refaturamento_Pagas.
            Case "R"
                '   Refaturamentos
                tb_Faturamento_tp_Refaturamento_Fatura_Final.Enabled = True
                tb_Faturamento.TabPages.Remove(tb_Faturamento_tp_Normal)
                btn_Refaturamento_Calcular.Visible = True
                btn_Fatura_Final_Calcular.Visible = False
                tb_Refaturamento_Fatura_Final.TabPages.Remove(tb_Refaturamento_Fatura_Final_Fatura_Final)
                chk_Refaturamento_Pagas.Checked = False
                Me.Size = New Size(850, 628)
            ' Same layout as "R", but chk_Refaturamento_Pagas is checked. Button visibility is not
            ' touched here, so both buttons keep their designer state.
            Case "RP"

                '   Refaturamentos
                tb_Faturamento_tp_Refaturamento_Fatura_Final.Enabled = True
                tb_Faturamento.TabPages.Remove(tb_Faturamento_tp_Normal)
                tb_Refaturamento_Fatura_Final.TabPages.Remove(tb_Refaturamento_Fatura_Final_Fatura_Final)
                chk_Refaturamento_Pagas.Checked = True
                Me.Size = New Size(850, 628)

            ' Normal mode keeps the designer's form size. The other three modes resize to 850 x
            ' 628.
            Case Else
                '   Normal
                tb_Faturamento_tp_Normal.Enabled = True
                tb_Faturamento_tp_Refaturamento_Fatura_Final.Enabled = False
                tb_Faturamento.TabPages.Remove(tb_Faturamento_tp_Refaturamento_Fatura_Final)

        End Select

        LigDesBotoes(False, False, False, False, False, False, False)

        ' The nested IIf maps the code to a number: "F" gives 1, "R" gives 2, "RP" gives 3, and ""
        ' or any unknown code gives 0. Every IIf branch is evaluated, which is harmless here
        ' because all branches are constants.
        iintTipoFaturamento = IIf(astrTipo = "F", 1, IIf(astrTipo = "R", 2, IIf(astrTipo = "RP", 3, 0)))  '   1 - Tipos de Analise para Faturas Normais e 2 - Tipo de Analise para Refaturamento

        LigDesBotoes(False, False, False, False, False, False, False)

    End Sub

    ''' <summary>
    ''' For each code flagged as a special rule, asks CalculaCodigosRegrasEspeciais for a value and
    ''' adds every nonzero result as a grid item and to idblTotalNota. For example, if three codes
    ''' return 10, 0 and 5.5, two grid rows are added and the total grows by 15.5.
    ''' idblTotalVlrBaseCip is read from the form, so it must hold the current base before this is
    ''' called.
    ''' </summary>
    Private Sub CalcCodRegEsp(ByVal alngCidade As Integer, ByVal astrClas As String, ByVal adblConsumo As Double, ByVal adteLeitura As Date, ByVal alngMatricula As Integer)

        Dim vCodigo As String, dblValor As Double, bolMatric As Boolean, vQuery As String, dt As DataTable

        Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim ObjClassApis As New classAPIAnalizeProcessamentoFaturas
        ' The helper gets a reference to this form so that its AdicionaGridItem call can work on
        ' this instance.
        ObjClassApis.frmVerifContaGBNovo = Me

        ' A registration number of 0 or less counts as "no registration" for the rule calculation.
        bolMatric = alngMatricula > 0

        vQuery = ""
        vQuery = vQuery + "SELECT * "
        vQuery = vQuery + "  FROM `codigos` "
        vQuery = vQuery + " WHERE `regra_especial` = 1 "
        ' Ordering by num fixes the order in which grid items are added.
        vQuery = vQuery + "ORDER BY `num` ASC "

        With objExecAtualizaBancoDados
            .QUERY_NAME = vQuery
            dt = repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        End With

        If dt.Rows.Count <> 0 Then
            For Each rowT As DataRow In dt.Rows

                ' A null num becomes "", which is still passed to the rule calculation.
                vCodigo = IIf(IsDBNull(rowT("num")), "", rowT("num"))
                dblValor = ModuloGlobal.CalculaCodigosRegrasEspeciais(vCodigo, alngCidade, astrClas, adblConsumo, idblTotalVlrBaseCip, adteLeitura, "B", bolMatric)

                ' Codes whose rule yields exactly zero add no grid row and leave the total
                ' unchanged.
                If dblValor <> 0 Then
                    Call ObjClassApis.AdicionaGridItem(vCodigo, dblValor, "", "S", "N")
                    idblTotalNota += dblValor
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills the seven ByRef outputs from the tariff composition row in force on adteReferencia,
    ''' meaning the newest row whose referencia is on or before that date. For example, with rows
    ''' for January and March, a February date picks January. If no row matches, or the query
    ''' throws, the outputs keep whatever values the caller passed in.
    ''' </summary>
    Public Sub GetTarifasComposicao(ByVal adteReferencia As Date, ByRef pdblEnergia As Double, ByRef pdblTransmissao As Double, ByRef pdblDistribuicao As Double, ByRef pdblEncargos As Double, ByRef pdblPerdas As Double, ByRef pdblTributosIcms As Double, ByRef pdblTributosPisCofins As Double)

        Dim vQuery As String, dt As DataTable

        Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

        vQuery = "SELECT * "
        vQuery = vQuery + "  FROM `tarifas_composicao` "
        ' The date is written as yyyy-MM-dd so the comparison uses a culture-independent text
        ' form.
        vQuery = vQuery + " WHERE referencia <= '" & Format(adteReferencia, "yyyy-MM-dd") & "' "
        vQuery = vQuery + " ORDER BY referencia DESC "
        ' LIMIT 0, 1 keeps at most one row, so the loop below assigns each output at most once.
        vQuery = vQuery + " LIMIT 0, 1"

        Try
            With objExecAtualizaBancoDados
                .QUERY_NAME = vQuery
                dt = repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
            End With

            If dt.Rows.Count > 0 Then
                For Each rowT As DataRow In dt.Rows
                    ' A null column gives 0 for that component instead of raising an error.
                    pdblEnergia = IIf(IsDBNull(rowT("energia_real")), 0, rowT("energia_real"))
                    pdblTransmissao = IIf(IsDBNull(rowT("transmissao")), 0, rowT("transmissao"))
                    pdblDistribuicao = IIf(IsDBNull(rowT("distribuicao")), 0, rowT("distribuicao"))
                    pdblEncargos = IIf(IsDBNull(rowT("enc_setoriais")), 0, rowT("enc_setoriais"))
                    pdblPerdas = IIf(IsDBNull(rowT("perdas")), 0, rowT("perdas"))
                    pdblTributosIcms = IIf(IsDBNull(rowT("tributos_icms")), 0, rowT("tributos_icms"))
                    pdblTributosPisCofins = IIf(IsDBNull(rowT("tributos_pis_cofins")), 0, rowT("tributos_pis_cofins"))
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Drops and recreates both auxiliary report tables, so any rows they held are lost. Because of
    ''' the DROP, the IF NOT EXISTS on each CREATE always creates a fresh table. All columns are
    ''' VARCHAR, so numbers inserted later are stored as text.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliares()

        Try

            Dim veQuery As String

            'Grid Relatório de Consumidores Rota Variável
            veQuery = ""
            ' The DROP must come before the CREATE for the new column list to take effect on an
            ' existing table.
            veQuery = veQuery + "DROP TABLE IF EXISTS AUX_CONSUMIDORVARIAVEL"
            objExecAtualizaBancoDados.QUERY_NAME = veQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            veQuery = ""
            veQuery = veQuery + "create table IF NOT EXISTS AUX_CONSUMIDORVARIAVEL("
            veQuery = veQuery + "NOME VARCHAR(100), "
            veQuery = veQuery + "ENDERECO  VARCHAR(100), "
            veQuery = veQuery + "SEQUENCIA   VARCHAR(100), "
            veQuery = veQuery + "IDENTIFICACAO  VARCHAR(100), "
            veQuery = veQuery + "LEITURAATUAL  VARCHAR(100), "
            veQuery = veQuery + "LEITURAANTERIOR  VARCHAR(100), "
            veQuery = veQuery + "CONSUMO  VARCHAR(100), "
            veQuery = veQuery + "MEDIA  VARCHAR(100), "
            ' lPrint reads these columns back by these exact names, so renaming one here requires
            ' the same change there.
            veQuery = veQuery + "ULTIMO6CONSUMO VARCHAR(100), "
            veQuery = veQuery + "LIMITEMAIOR VARCHAR(100), "
            veQuery = veQuery + "LIMITEMENOR VARCHAR(100), "
            veQuery = veQuery + "MEDIDORCONST VARCHAR(100), "
            veQuery = veQuery + "OCORRENCIA VARCHAR(100)) "
            objExecAtualizaBancoDados.QUERY_NAME = veQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            'Grid Relatório de Aviso de Tela de Analise
            veQuery = ""
            veQuery = veQuery + "DROP TABLE IF EXISTS AUX_AVISO_ANALISE"
            objExecAtualizaBancoDados.QUERY_NAME = veQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            veQuery = ""
            veQuery = veQuery + "create table IF NOT EXISTS AUX_AVISO_ANALISE("
            ' sInsereImpresao and lPrint both use these names. ZLC holds the three-part key joined
            ' with dots.
            veQuery = veQuery + "ZLC VARCHAR(20), "
            veQuery = veQuery + "ROTA  VARCHAR(20), "
            veQuery = veQuery + "CONSUMO   VARCHAR(20), "
            veQuery = veQuery + "LIGACAO  VARCHAR(20), "
            veQuery = veQuery + "ENTRADA  VARCHAR(20), "
            veQuery = veQuery + "RELIGACAO  VARCHAR(20), "
            veQuery = veQuery + "CORTE  VARCHAR(20), "
            veQuery = veQuery + "ATUAL  VARCHAR(20), "
            veQuery = veQuery + "ANTERIOR VARCHAR(20), "
            veQuery = veQuery + "RESIDUO VARCHAR(20), "
            veQuery = veQuery + "RESUC VARCHAR(20), "
            veQuery = veQuery + "CODAVISO VARCHAR(10), "
            veQuery = veQuery + "AVISO VARCHAR(100)) "
            objExecAtualizaBancoDados.QUERY_NAME = veQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliares" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads one auxiliary table into a DataSet, binds it to the named Crystal report, passes the
    ''' company fields as report parameters and shows the viewer modally. An unknown vNomeRPT does
    ''' nothing. An empty table shows an information message and no report is created.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Try


            ' Only dt, dtRelatorio, dataSO, vQuery and objReportDocument are used below.
            Dim dt As DataTable, dtRelatorio As DataTable, dc As DataColumn, dataSO As DataSet, vQuery As String
            Dim vBytesFotoPerfil As Byte()
            Dim imageo As Object
            Dim objReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing


            If vNomeRPT = "rptRelConsVar" Then

                dtRelatorio = New DataTable

                dtRelatorio.Columns.Add("NOME", GetType(String))
                dtRelatorio.Columns.Add("ENDERECO", GetType(String))
                dtRelatorio.Columns.Add("SEQUENCIA", GetType(String))
                dtRelatorio.Columns.Add("IDENTIFICACAO", GetType(String))
                dtRelatorio.Columns.Add("LEITURAATUAL", GetType(String))
                dtRelatorio.Columns.Add("LEITURAANTERIOR", GetType(String))
                dtRelatorio.Columns.Add("CONSUMO", GetType(String))
                dtRelatorio.Columns.Add("MEDIA", GetType(String))
                dtRelatorio.Columns.Add("ULTIMOSMESES", GetType(String))
                dtRelatorio.Columns.Add("MEDIDORCONST", GetType(String))
                dtRelatorio.Columns.Add("MEDIDOROCORR", GetType(String))
                dtRelatorio.Columns.Add("LIMITEMAIOR", GetType(String))
                dtRelatorio.Columns.Add("LIMITEMENOR", GetType(String))

                dataSO = New DataSet
                vQuery = ""
                vQuery = vQuery & "SELECT *" & " FROM AUX_CONSUMIDORVARIAVEL "

                objAtualizaBancoDados.QUERY_NAME = vQuery
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' Rows.Add fills the local table by column position, not by name.
                        dtRelatorio.Rows.Add(row("NOME"), row("ENDERECO"), row("SEQUENCIA"), row("IDENTIFICACAO"), row("LEITURAATUAL"), row("LEITURAANTERIOR"), row("CONSUMO"), row("MEDIA"), row("ULTIMO6CONSUMO"), row("LIMITEMAIOR"), row("LIMITEMENOR"), row("MEDIDORCONST"), row("OCORRENCIA"))
                    Next
                End If

                ' The table read from the database is the one bound to the report, under the name
                ' REL_CONSVAR, so the report's fields follow the auxiliary table's column names.
                dataSO.Tables.Add(dt)
                dataSO.Tables(0).TableName = "REL_CONSVAR"

                ' This check is on the bound table, so it also covers the case where the query
                ' returned no rows.
                If dataSO.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                objReportDocument = New rptRelConsVar 'CRIA NOVA INSTÂNCIA DO OBJETO REPORTDOCUMENT PARA ATRIBUIÇÃO DA FONTE DE DADOS À SER CARREGADA NO VIEWER

                objReportDocument.SetDataSource(dataSO)

                objReportDocument.SetParameterValue("nomeempresa", Me.sNomeEmpresa)
                objReportDocument.SetParameterValue("enderecoempresa", Me.sEnderecoEmpresa)
                objReportDocument.SetParameterValue("cepempresa", Me.sCepEmpresa)
                objReportDocument.SetParameterValue("ufempresa", Me.sUFempresa)
                objReportDocument.SetParameterValue("cidadeempresa", Me.sCidadeEmpresa)
                objReportDocument.SetParameterValue("bairroempresa", Me.sBairroEmpresa)
                objReportDocument.SetParameterValue("foneempresa", Me.sFoneEmpresa)
                objReportDocument.SetParameterValue("websiteempresa", Me.sWebEmpresa)

                ' ShowDialog blocks until the viewer closes, so closing and disposing the document
                ' afterwards does not pull it away from an open viewer.
                frmViewRelatorios.rpt = objReportDocument
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Consumidor Rota Variável"
                frmViewRelatorios.ShowDialog()
                objReportDocument.Close()
                objReportDocument.Dispose()


            ElseIf vNomeRPT = "rpt_Aviso_Anal" Then

                dtRelatorio = New DataTable

                dtRelatorio.Columns.Add("ZLC", GetType(String))
                dtRelatorio.Columns.Add("ROTA", GetType(String))
                dtRelatorio.Columns.Add("CONSUMO", GetType(String))
                dtRelatorio.Columns.Add("LIGACAO", GetType(String))
                dtRelatorio.Columns.Add("ENTRADA", GetType(String))
                dtRelatorio.Columns.Add("RELIGACAO", GetType(String))
                dtRelatorio.Columns.Add("CORTE", GetType(String))
                dtRelatorio.Columns.Add("ATUAL", GetType(String))
                dtRelatorio.Columns.Add("ANTERIOR", GetType(String))
                dtRelatorio.Columns.Add("RESIDUO", GetType(String))
                dtRelatorio.Columns.Add("RESUC", GetType(String))
                dtRelatorio.Columns.Add("CODAVISO", GetType(String))
                dtRelatorio.Columns.Add("AVISO", GetType(String))

                dataSO = New DataSet
                vQuery = ""
                vQuery = vQuery & "SELECT *" & " FROM AUX_AVISO_ANALISE "

                objAtualizaBancoDados.QUERY_NAME = vQuery
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        dtRelatorio.Rows.Add(row("ZLC"), row("ROTA"), row("CONSUMO"), row("LIGACAO"), row("ENTRADA"), row("RELIGACAO"), row("CORTE"), row("ATUAL"), row("ANTERIOR"), row("RESIDUO"), row("RESUC"), row("CODAVISO"), row("AVISO"))
                    Next
                End If

                ' Bound under REL_AVISO_ANAL, the table name the warning report expects.
                dataSO.Tables.Add(dt)
                dataSO.Tables(0).TableName = "REL_AVISO_ANAL"

                If dataSO.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                objReportDocument = New rpt_Aviso_Anal 'CRIA NOVA INSTÂNCIA DO OBJETO REPORTDOCUMENT PARA ATRIBUIÇÃO DA FONTE DE DADOS À SER CARREGADA NO VIEWER

                objReportDocument.SetDataSource(dataSO)

                objReportDocument.SetParameterValue("nomeempresa", Me.sNomeEmpresa)
                objReportDocument.SetParameterValue("enderecoempresa", Me.sEnderecoEmpresa)
                objReportDocument.SetParameterValue("cepempresa", Me.sCepEmpresa)
                objReportDocument.SetParameterValue("ufempresa", Me.sUFempresa)
                objReportDocument.SetParameterValue("cidadeempresa", Me.sCidadeEmpresa)
                objReportDocument.SetParameterValue("bairroempresa", Me.sBairroEmpresa)
                objReportDocument.SetParameterValue("foneempresa", Me.sFoneEmpresa)
                objReportDocument.SetParameterValue("websiteempresa", Me.sWebEmpresa)

                frmViewRelatorios.rpt = objReportDocument
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Avisos Tela de Analise"
                frmViewRelatorios.ShowDialog()
                ' The document is released only on the path that reaches ShowDialog. The
                ' empty-table exit returns before one is created.
                objReportDocument.Close()
                objReportDocument.Dispose()


            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        MessageBox.Show("Olá Mariana! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a single-quoted SQL literal.
    ''' For example, a\b'c becomes a\\b''c. Backslashes are handled first, and doubling quotes adds
    ''' no backslashes, so nothing gets escaped twice.
    ''' </summary>
    Private Function EscapaSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Appends one warning row to AUX_AVISO_ANALISE for lPrint to show later. Text arguments go
    ''' through EscapaSql, and numeric ones are concatenated directly as text.
    ''' </summary>
    Public Sub sInsereImpresao(ByVal alngCodigo As Long, _
                               ByVal astrZona As String, _
                               ByVal astrLivro As String, _
                               ByVal astrConta As String, _
                               ByVal astrRota As String, _
                               ByVal astrNome As String, _
                               Optional ByVal astrLeitAtu As String = "", _
                               Optional ByVal astrLeitAnt As String = "", _
                               Optional ByVal adblResiduo As Double = 0, _
                               Optional ByVal adblResUnid As Double = 0, _
                               Optional ByVal alngDiasCon As Long = 0, _
                               Optional ByVal alngDiasEnt As Long = 0, _
                               Optional ByVal alngDiasLig As Long = 0, _
                               Optional ByVal alngDiasRel As Long = 0, _
                               Optional ByVal alngDiasCor As Long = 0, _
                               Optional ByVal astrAviso As String = "")

        Try

            Dim veQuery As String

            veQuery = ""
            veQuery = veQuery + "INSERT INTO AUX_AVISO_ANALISE SET "
            ' The three key parts are joined with dots. For example, zone 01, book 002 and account
            ' 3 give 01.002.3.
            veQuery = veQuery + "ZLC = '" & EscapaSql(astrZona) & "." & EscapaSql(astrLivro) & "." & EscapaSql(astrConta) & "',  "
            veQuery = veQuery + "ROTA = '" & EscapaSql(astrRota) & "',  "
            veQuery = veQuery + "CONSUMO = '" & alngDiasCon & "',  "
            veQuery = veQuery + "LIGACAO = '" & alngDiasLig & "',  "
            veQuery = veQuery + "ENTRADA = '" & alngDiasEnt & "',  "
            veQuery = veQuery + "RELIGACAO = '" & alngDiasRel & "',  "
            veQuery = veQuery + "CORTE = '" & alngDiasCor & "',  "
            veQuery = veQuery + "ATUAL = '" & EscapaSql(astrLeitAtu) & "',  "
            veQuery = veQuery + "ANTERIOR = '" & EscapaSql(astrLeitAnt) & "',  "
            ' A Double joined with & uses the current culture's number format, and that text is
            ' what the VARCHAR column stores.
            veQuery = veQuery + "RESIDUO = '" & adblResiduo & "',  "
            veQuery = veQuery + "RESUC = '" & adblResUnid & "',  "
            veQuery = veQuery + "CODAVISO = '" & alngCodigo & "',  "
            veQuery = veQuery + "AVISO = '" & EscapaSql(astrAviso) & "'  "

            objExecAtualizaBancoDados.QUERY_NAME = veQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sInsereImpresao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Empties both auxiliary tables but keeps their structure, unlike sCriaTabelaAuxiliares, which
    ''' drops them. A report printed afterwards shows only rows inserted after this call.
    ''' </summary>
    Public Sub sDeletaTabImpressao()
        Try

            Dim veQuery As String

            veQuery = ""
            veQuery = veQuery + "DELETE FROM AUX_CONSUMIDORVARIAVEL"
            objExecAtualizaBancoDados.QUERY_NAME = veQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            veQuery = ""
            veQuery = veQuery + "DELETE FROM AUX_AVISO_ANALISE "
            objExecAtualizaBancoDados.QUERY_NAME = veQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sInsereImpresao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' On leaving the field, reformats any non-blank entry with FormataData. An empty or
    ''' whitespace-only entry is left as it is.
    ''' </summary>
    Private Sub txt_Refaturamento_Mes_Ano_Nota_Fiscal_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Mes_Ano_Nota_Fiscal.Leave

        Try

            If Trim(txt_Refaturamento_Mes_Ano_Nota_Fiscal.Text) <> "" Then
                txt_Refaturamento_Mes_Ano_Nota_Fiscal.Text = moduleGlobal.FormataData(txt_Refaturamento_Mes_Ano_Nota_Fiscal, 1)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Reformats the residue, recomputes the final/re-billing consumption when both readings and
    ''' the constant are numeric, then always runs CalculaRFConsumos, even if that recomputation was
    ''' skipped.
    ''' </summary>
    Private Sub txtResiduo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResiduo.Leave

        Dim clas As New classAPIAnalizeProcessamentoFaturas
        clas.frmVerifContaGBNovo = Me

        With txtResiduo
            ' The format inserts group separators. For example, 1234567 shows as 1,234,567 under
            ' comma grouping.
            .Text = VB6.Format(.Text, "###,###0")
        End With

        '    calculaResiduoUnidades
        If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text) Then
            If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text) Then
                If IsNumeric(txt_Refaturamento_Fatura_Final_Constante.Text) Then
                    With txt_Refaturamento_Fatura_Final_Consumo
                        ' A non-numeric residue is passed as 0, so the consumption is still
                        ' computed from the readings and the constant.
                        .Text = clas.CalConsumoN(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text, txt_Refaturamento_Fatura_Final_Leitura_Atual.Text, txt_Refaturamento_Fatura_Final_Constante.Text, 0, "", "", "", 0, 0, IIf(IsNumeric(txtResiduo.Text), txtResiduo.Text, 0), 0, 0)
                    End With
                End If
            End If
        End If

        ' Runs outside the numeric checks, so totals are refreshed even when the consumption field
        ' was not updated.
        clas.CalculaRFConsumos("FORM", "")

    End Sub

    ''' <summary>
    ''' Owner-draw handler for the warnings list: each item containing "Erro -" is drawn in red, and
    ''' every other item in black. It takes effect only when the list box uses an owner-draw
    ''' DrawMode.
    ''' </summary>
    Private Sub lsb_Faturamento_Normal_Avisos_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lsb_Faturamento_Normal_Avisos.DrawItem

        'https://www.vbforums.com/showthread.php?21200-VB-Tip-Multi-color-listbox

        Try
            ' The background is painted first, so the selection highlight shows behind the text.
            e.DrawBackground()

            ' Get the Text of the item
            Dim itemText As String = sender.Items(e.Index).ToString()

            ' Create drawing string
            Dim drawString As String = itemText

            ' Create a brush instance
            Dim drawBrush As Brush

            ' Draw it red!
            If itemText.Contains("Erro -") Then
                drawBrush = Brushes.Red
            Else
                drawBrush = Brushes.Black
            End If

            ' sender is typed Object, so Items and Font are resolved by late binding. When the
            ' list is empty, e.Index is -1 and the lookup above throws. The empty Catch then
            ' leaves only the background drawn.
            e.Graphics.DrawString(drawString, sender.Font, drawBrush, e.Bounds.X, e.Bounds.Y)

        Catch ex As Exception


        End Try

    End Sub

End Class
