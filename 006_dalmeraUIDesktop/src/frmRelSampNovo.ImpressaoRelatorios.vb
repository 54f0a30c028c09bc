' Builds and shows this form's Crystal Reports printouts from pre-filled auxiliary database
' tables. A single routine picks one of eight report layouts by name. It reads every row of that
' layout's auxiliary table through the shared query object and the repository. It copies each row
' into a locally built DataTable whose last column carries the company logo bytes, then binds that
' table, wrapped in a DataSet, to the matching typed report. Header parameters come from the
' form's company string fields and from the month/year picker, and the report is then handed to
' the shared viewer form and shown modally. An empty auxiliary table produces no viewer and no
' message, so the tables must already hold data when this runs.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

Imports System.Threading.Thread

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form


#Region " impressão relatórios troubleshooting 6.0 "

    ''' <summary>
    ''' Takes the report class name as a plain string and does nothing when it matches none of the
    ''' eight branches below. Every branch follows the same fixed sequence: define columns, query,
    ''' copy rows with the logo, wrap them in a DataSet, return on zero rows, create the typed
    ''' report, bind the data, set the parameters and show the viewer. Binding and parameters are
    ''' done before the report is handed to the viewer, so the viewer receives a fully prepared
    ''' document.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        'PREENCHER DADOS EMPRESA NO RELATÓRIO -----------------------------------------------------------------------------
        Dim entidadeEmpresa As New entidadeEmpresa
        ' A freshly created, unpopulated entity is handed to Select. The result is kept as Object,
        ' so Count and the For Each below are resolved late-bound at run time.
        Dim repositorioEmpresa As New repositorioEmpresa
        ' This call sits outside the Try block, so a failure while reading companies goes to the
        ' caller instead of reaching the error message box at the end.
        Dim Empresa As Object = repositorioEmpresa.Select(entidadeEmpresa)
        ' Stays Nothing when no company record comes back; every report row then carries no logo
        ' bytes in its IMAGEM cell.
        Dim _logotipo As Byte()

        ' Count is looked up on the run-time type of the returned object. A zero count skips the
        ' loop and leaves the logo empty.
        If Empresa.Count <> 0 Then
            For Each empresa_ As entidadeEmpresa In Empresa
                ' Each pass overwrites the previous value, so with several companies only the last
                ' one enumerated supplies the logo. That same byte array reference is then placed
                ' in every report row.
                _logotipo = empresa_.LOGOTIPO
            Next
        End If
        'FINAL PREENCHER DADOS EMPRESA NO RELATÓRIO--------------------------------------------------

        Try
            ' Placeholder instance; each matching branch replaces it with its own typed report
            ' class before use.
            Dim rpt As New ReportDocument
            ' TbRel receives the raw query result, while tbImg is the reshaped copy that the
            ' report is actually bound to.
            Dim TbRel As DataTable
            Dim tbImg As DataTable

            ' Branch selection is an exact string comparison against report class names, so
            ' callers must pass the same spelling used in these conditions.
            If vNomeRPT = "rptRelSampNovoBaixaRenda" Then
                'GRUPO BAIXA RENDA ======================================================================================
                tbImg = New DataTable
                ' Every data column is typed String whatever its numeric meaning, so values copied
                ' from the query are stored as text and formatting is left to the report. Column
                ' names must match the fields the report layout was designed against.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("KWH", GetType(String))
                tbImg.Columns.Add("KWHRS", GetType(String))
                tbImg.Columns.Add("BANDEIRARS", GetType(String))
                tbImg.Columns.Add("RECEITA", GetType(String))
                tbImg.Columns.Add("REVERSO", GetType(String))
                tbImg.Columns.Add("REVRS", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                ' Byte-array column for the logo. It is filled with the same bytes on every row,
                ' so the report can take the image from any row.
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                ' Declared inside the branch, so each call builds a fresh DataSet and tbImg is
                ' never already owned by an earlier one.
                Dim ds As New DataSet

                Dim vQuery As String = ""

                ' Reads all columns of the auxiliary table. Columns not copied below are simply
                ' ignored, but every column named in the copy loop must exist, or Item throws and
                ' the Catch reports it.
                vQuery = "SELECT * FROM AUX_SAMP_NOVO_BAIXA_RENDA "

                ' The query text travels on the shared objAtualizaBancoDados object that Consultar
                ' receives. Each branch overwrites QUERY_NAME first, so a value left from an
                ' earlier call never leaks into this one.
                objAtualizaBancoDados.QUERY_NAME = vQuery

                ' The returned DataTable is used directly; a Nothing result would fail on Rows and
                ' end in the Catch.
                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                ' With no source rows the loop is skipped and tbImg stays empty, which the
                ' zero-row check further down turns into a silent return.
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Values are passed by position, so their order must follow the
                        ' Columns.Add order above exactly, with the logo as the thirteenth value.
                        ' For example, five rows in TbRel give five rows of thirteen cells each in
                        ' tbImg.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("KWH"), linha.Item("KWHRS"), linha.Item("BANDEIRARS"), linha.Item("RECEITA"), linha.Item("REVERSO"), linha.Item("REVRS"), linha.Item("PIS"), linha.Item("ICMS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ' A DataTable can belong to only one DataSet at a time, so Add throws if tbImg is
                ' already held by another one.
                ds.Tables.Add(tbImg)
                ' Tables(0) is tbImg because it is the only table added. Its name identifies the
                ' table when the DataSet is bound, so renaming it here without changing the report
                ' breaks the link between data and layout.
                ds.Tables(0).TableName = "REL_SAMP_NOVO_BAIXA_RENDA"

                ' When the count is zero, the method returns before creating a report or opening
                ' the viewer, and the user gets no message.
                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                ' Typed report class for this layout; it can be stored in the ReportDocument
                ' variable because Crystal typed reports derive from ReportDocument.
                rpt = New rptRelSampNovoBaixaRenda
                ' Binds the whole DataSet; the report takes its records from the table named
                ' above.
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                ' These header values come from fields of the form, not from the company entity
                ' loaded at the top, which supplies only the logo. Each name must be a parameter
                ' declared in the report, otherwise the call fails into the Catch.
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                ' Builds the reference period as month, slash, four-digit year without zero
                ' padding. Month 3 gives "3/" followed by the year and month 11 gives "11/"
                ' followed by the year, so the text length varies by month.
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                ' Report title text; together with the window caption it is what distinguishes
                ' branches that share the same parameter list.
                rpt.SetParameterValue("NomeRel", "Grupo B - Baixa Renda 945")

                ' The viewer form is shared by all branches. Each show overwrites its report and
                ' caption, so only one report is prepared at a time.
                frmViewRelatorios.rpt = rpt
                ' Sets a 100 percent zoom before showing, so the viewer opens at that size.
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Baixa Renda"
                ' Modal call: lPrint does not return until the user closes the viewer.
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO BAIXA RENDA =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoGrupoB" Then
                'GRUPO B ======================================================================================
                tbImg = New DataTable
                ' Same column set and order as the low-income branch. Only the source table, table
                ' name, report class, title and caption differ, so a change to this shared column
                ' list has to be made in each branch separately.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("KWH", GetType(String))
                tbImg.Columns.Add("KWHRS", GetType(String))
                tbImg.Columns.Add("BANDEIRARS", GetType(String))
                tbImg.Columns.Add("RECEITA", GetType(String))
                tbImg.Columns.Add("REVERSO", GetType(String))
                tbImg.Columns.Add("REVRS", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                ' Each branch reads its own auxiliary table, and exactly one is read per call.
                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAOB "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Same thirteen positional values as in the low-income branch, ending with
                        ' the logo.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("KWH"), linha.Item("KWHRS"), linha.Item("BANDEIRARS"), linha.Item("RECEITA"), linha.Item("REVERSO"), linha.Item("REVRS"), linha.Item("PIS"), linha.Item("ICMS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ' The table name differs per branch and pairs with the report class created below.
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAOB"

                ' An empty Grupo B table ends the call here just as in the other branches.
                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                rpt = New rptRelSampNovoGrupoB
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                rpt.SetParameterValue("NomeRel", "Grupo B")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo B"
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO B =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoGrupoBMicroGeracao" Then
                'GRUPO B MICRO GERAÇÃO ======================================================================================
                tbImg = New DataTable
                ' The micro-generation layout splits kWh into read and billed values and adds
                ' reverse kWh and reverse revenue, giving fifteen columns with the logo last.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("KWHLIDO", GetType(String))
                tbImg.Columns.Add("KWHFAT", GetType(String))
                tbImg.Columns.Add("KWHRS", GetType(String))
                tbImg.Columns.Add("BANDEIRARS", GetType(String))
                tbImg.Columns.Add("RECEITA", GetType(String))
                tbImg.Columns.Add("REVERSO", GetType(String))
                tbImg.Columns.Add("REVERSOKWH", GetType(String))
                tbImg.Columns.Add("RECEITAREV", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAOB_MG "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Fourteen source fields plus the logo, in column order; REVERSOKWH and
                        ' RECEITAREV must exist in the auxiliary table or the Catch is reached.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("KWHLIDO"), linha.Item("KWHFAT"), linha.Item("KWHRS"), linha.Item("BANDEIRARS"), linha.Item("RECEITA"), linha.Item("REVERSO"), linha.Item("REVERSOKWH"), linha.Item("RECEITAREV"), linha.Item("PIS"), linha.Item("ICMS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ' Must stay paired with the micro-generation report class below.
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAOB_MG"

                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                ' The report class, table name and source table of this branch change together;
                ' altering one alone breaks the binding.
                rpt = New rptRelSampNovoGrupoBMicroGeracao
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                rpt.SetParameterValue("NomeRel", "Grupo B - Micro Geração")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo B Micro Geração"
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO B MICRO GERAÇÃO =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoGrupoBIrrigacaoAquicultura" Then
                'GRUPO B IRRIGAÇÃO AQUICULTURA ======================================================================================
                tbImg = New DataTable
                ' The two period groups are not ordered alike: the normal group ends with its
                ' revenue column, while the reserve group puts revenue second and the flag third.
                ' There are eighteen columns in total, and the positional Rows.Add below mirrors
                ' this exact order.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("KWHFAT", GetType(String))
                tbImg.Columns.Add("KWHRS", GetType(String))
                tbImg.Columns.Add("BANRS", GetType(String))
                tbImg.Columns.Add("KWHPNORMAL", GetType(String))
                tbImg.Columns.Add("BANPNORMAL", GetType(String))
                tbImg.Columns.Add("KWHRSPNORMAL", GetType(String))
                tbImg.Columns.Add("RECEITAPNORMAL", GetType(String))
                tbImg.Columns.Add("KWHPRESERVA", GetType(String))
                tbImg.Columns.Add("RECEITAPRESERVA", GetType(String))
                tbImg.Columns.Add("BANPRESERVA", GetType(String))
                tbImg.Columns.Add("KWHRSPRESERVA", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAOB_IA "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Seventeen source values plus the logo; reordering a reserve-group column
                        ' here without reordering it above would put values under the wrong names.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("KWHFAT"), linha.Item("KWHRS"), linha.Item("BANRS"), linha.Item("KWHPNORMAL"), linha.Item("BANPNORMAL"), linha.Item("KWHRSPNORMAL"), linha.Item("RECEITAPNORMAL"), linha.Item("KWHPRESERVA"), linha.Item("RECEITAPRESERVA"), linha.Item("BANPRESERVA"), linha.Item("KWHRSPRESERVA"), linha.Item("PIS"), linha.Item("ICMS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ' Name bound to the irrigation and aquaculture report created a few lines below.
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAOB_IA"

                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                rpt = New rptRelSampNovoGrupoBIrrigacaoAquicultura
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                rpt.SetParameterValue("NomeRel", "Grupo B - Irrigação de Aquicultura")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo B Irrigação de Aquicultura"
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO B IRRIGAÇÃO AQUICULTURA =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoGrupoBTarifaBranca" Then
                'GRUPO B TARIFA BRANCA ======================================================================================
                tbImg = New DataTable
                ' Three time-band groups, each holding kWh, flag, kWh value and revenue in the
                ' same internal order. Together with the shared leading and trailing columns this
                ' makes twenty-two columns.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("KWHFAT", GetType(String))
                tbImg.Columns.Add("KWHRS", GetType(String))
                tbImg.Columns.Add("BANRS", GetType(String))
                tbImg.Columns.Add("KWHPONTA", GetType(String))
                tbImg.Columns.Add("BANPONTA", GetType(String))
                tbImg.Columns.Add("KWHRSPONTA", GetType(String))
                tbImg.Columns.Add("RECEITAPONTA", GetType(String))
                tbImg.Columns.Add("KWHINTER", GetType(String))
                tbImg.Columns.Add("BANINTER", GetType(String))
                tbImg.Columns.Add("KWHRSINTER", GetType(String))
                tbImg.Columns.Add("RECEITAINTER", GetType(String))
                tbImg.Columns.Add("KWHFORAP", GetType(String))
                tbImg.Columns.Add("BANFORAP", GetType(String))
                tbImg.Columns.Add("KWHRSFORAP", GetType(String))
                tbImg.Columns.Add("RECEITAFORAP", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAOB_TB "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Twenty-one source values followed by the logo, matching the three band
                        ' groups in order.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("KWHFAT"), linha.Item("KWHRS"), linha.Item("BANRS"), linha.Item("KWHPONTA"), linha.Item("BANPONTA"), linha.Item("KWHRSPONTA"), linha.Item("RECEITAPONTA"), linha.Item("KWHINTER"), linha.Item("BANINTER"), linha.Item("KWHRSINTER"), linha.Item("RECEITAINTER"), linha.Item("KWHFORAP"), linha.Item("BANFORAP"), linha.Item("KWHRSFORAP"), linha.Item("RECEITAFORAP"), linha.Item("PIS"), linha.Item("ICMS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAOB_TB"

                ' The same silent return on an empty table applies to the Tarifa Branca data.
                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                rpt = New rptRelSampNovoGrupoBTarifaBranca
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                rpt.SetParameterValue("NomeRel", "Grupo B - Tarifa Branca")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo B Tarifa Branca"
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO B TARIFA BRANCA =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoUsinas" Then
                'USINAS ======================================================================================
                tbImg = New DataTable
                ' Smallest layout: eight data columns plus the logo, with none of the kWh or tax
                ' columns used by the other layouts.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("CONTRATADO", GetType(String))
                tbImg.Columns.Add("MUSTRS", GetType(String))
                tbImg.Columns.Add("DESCONTORS", GetType(String))
                tbImg.Columns.Add("RECEITARS", GetType(String))
                tbImg.Columns.Add("ENCARGORS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAO_USINAS "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Only these eight source columns need to exist in the plants table.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("CONTRATADO"), linha.Item("MUSTRS"), linha.Item("DESCONTORS"), linha.Item("RECEITARS"), linha.Item("ENCARGORS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ' Table name expected by the plants report class created below.
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAO_USINAS"

                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                rpt = New rptRelSampNovoUsinas
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                ' The printed title here is just "Usinas", while the window caption set further
                ' down reads differently; the two are independent strings.
                rpt.SetParameterValue("NomeRel", "Usinas")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo B Usinas"
                frmViewRelatorios.ShowDialog()

                'FIM USINAS =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoGrupoAConvencional" Then
                'GRUPO A CONVENCIONAL ======================================================================================
                tbImg = New DataTable
                ' ICMS precedes PIS in this layout, the reverse of the Grupo B layouts. The
                ' Rows.Add call below uses the same order, which keeps each value under its own
                ' name.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("KWH", GetType(String))
                tbImg.Columns.Add("KW", GetType(String))
                tbImg.Columns.Add("KWULT", GetType(String))
                tbImg.Columns.Add("KWHRS", GetType(String))
                tbImg.Columns.Add("BANDEIRARS", GetType(String))
                tbImg.Columns.Add("RECEITA", GetType(String))
                tbImg.Columns.Add("KWRS", GetType(String))
                tbImg.Columns.Add("KWULTRS", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Fourteen positional source values and the logo, in the same
                        ' ICMS-then-PIS order as the columns.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("KWH"), linha.Item("KW"), linha.Item("KWULT"), linha.Item("KWHRS"), linha.Item("BANDEIRARS"), linha.Item("RECEITA"), linha.Item("KWRS"), linha.Item("KWULTRS"), linha.Item("ICMS"), linha.Item("PIS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL"

                ' Returns without a viewer when the conventional table is empty.
                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                rpt = New rptRelSampNovoGrupoAConvencional
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                rpt.SetParameterValue("NomeRel", "Grupo A - Convencional")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo A Convencional"
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO A CONVENCIONAL =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoGrupoAHorossazonal" Then
                'GRUPO A HOROSSAZONAL ======================================================================================
                tbImg = New DataTable
                ' Each measure appears as a PONTA column followed by its FORAP counterpart. This
                ' gives sixteen paired columns between NCONS and the tax columns, twenty-three
                ' columns in total.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("KWHPONTA", GetType(String))
                tbImg.Columns.Add("KWHFORAP", GetType(String))
                tbImg.Columns.Add("KWPONTA", GetType(String))
                tbImg.Columns.Add("KWFORAP", GetType(String))
                tbImg.Columns.Add("KWULTPONTA", GetType(String))
                tbImg.Columns.Add("KWULTFORAP", GetType(String))
                tbImg.Columns.Add("KWHRSPONTA", GetType(String))
                tbImg.Columns.Add("KWHRSFORAP", GetType(String))
                tbImg.Columns.Add("BANDEIRAPONTA", GetType(String))
                tbImg.Columns.Add("BANDEIRAFORAP", GetType(String))
                tbImg.Columns.Add("RECEITAPONTA", GetType(String))
                tbImg.Columns.Add("RECEITAFORAP", GetType(String))
                tbImg.Columns.Add("KWRSPONTA", GetType(String))
                tbImg.Columns.Add("KWRSFORAP", GetType(String))
                tbImg.Columns.Add("KWRSULTPONTA", GetType(String))
                tbImg.Columns.Add("KWRSULTFORAP", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Twenty-two source values then the logo, following the PONTA/FORAP
                        ' pairing above.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("KWHPONTA"), linha.Item("KWHFORAP"), linha.Item("KWPONTA"), linha.Item("KWFORAP"), linha.Item("KWULTPONTA"), linha.Item("KWULTFORAP"), linha.Item("KWHRSPONTA"), linha.Item("KWHRSFORAP"), linha.Item("BANDEIRAPONTA"), linha.Item("BANDEIRAFORAP"), linha.Item("RECEITAPONTA"), linha.Item("RECEITAFORAP"), linha.Item("KWRSPONTA"), linha.Item("KWRSFORAP"), linha.Item("KWRSULTPONTA"), linha.Item("KWRSULTFORAP"), linha.Item("ICMS"), linha.Item("PIS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL"

                ' No seasonal data means no report and no message.
                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                rpt = New rptRelSampNovoGrupoAHorossazonal
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                rpt.SetParameterValue("NomeRel", "Grupo A - Horo Sazonal")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo A Horossazonal"
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO A HOROSSAZONAL =========================================================================================================

            ElseIf vNomeRPT = "rptRelSampNovoGrupoALivre" Then
                'GRUPO A LIVRE ======================================================================================
                tbImg = New DataTable
                ' Wraps the sixteen paired columns of the seasonal layout, in the same order, with
                ' eight columns before them and four charge columns after them, thirty-five
                ' columns in total.
                tbImg.Columns.Add("CLASSE", GetType(String))
                tbImg.Columns.Add("NCONS", GetType(String))
                tbImg.Columns.Add("DESCPROV", GetType(String))
                tbImg.Columns.Add("DESCREAL", GetType(String))
                tbImg.Columns.Add("DEVCCEE", GetType(String))
                tbImg.Columns.Add("COBCCEE", GetType(String))
                tbImg.Columns.Add("DESCPROV_KWH", GetType(String))
                tbImg.Columns.Add("DESCREAL_KWH", GetType(String))
                tbImg.Columns.Add("DEVCCEE_KWH", GetType(String))
                tbImg.Columns.Add("COBCCEE_KWH", GetType(String))
                tbImg.Columns.Add("KWHPONTA", GetType(String))
                tbImg.Columns.Add("KWHFORAP", GetType(String))
                tbImg.Columns.Add("KWPONTA", GetType(String))
                tbImg.Columns.Add("KWFORAP", GetType(String))
                tbImg.Columns.Add("KWULTPONTA", GetType(String))
                tbImg.Columns.Add("KWULTFORAP", GetType(String))
                tbImg.Columns.Add("KWHRSPONTA", GetType(String))
                tbImg.Columns.Add("KWHRSFORAP", GetType(String))
                tbImg.Columns.Add("BANDEIRAPONTA", GetType(String))
                tbImg.Columns.Add("BANDEIRAFORAP", GetType(String))
                tbImg.Columns.Add("RECEITAPONTA", GetType(String))
                tbImg.Columns.Add("RECEITAFORAP", GetType(String))
                tbImg.Columns.Add("KWRSPONTA", GetType(String))
                tbImg.Columns.Add("KWRSFORAP", GetType(String))
                tbImg.Columns.Add("KWRSULTPONTA", GetType(String))
                tbImg.Columns.Add("KWRSULTFORAP", GetType(String))
                tbImg.Columns.Add("ENCARGOPONTA", GetType(String))
                tbImg.Columns.Add("ENCARGOFORAP", GetType(String))
                tbImg.Columns.Add("ENCARGORSPONTA", GetType(String))
                tbImg.Columns.Add("ENCARGORSFORAP", GetType(String))
                tbImg.Columns.Add("ICMS", GetType(String))
                tbImg.Columns.Add("PIS", GetType(String))
                tbImg.Columns.Add("COFINS", GetType(String))
                tbImg.Columns.Add("REFATURAMENTO", GetType(String))
                tbImg.Columns.Add("IMAGEM", GetType(Byte()))
                Dim ds As New DataSet

                Dim vQuery As String = ""

                vQuery = "SELECT * FROM AUX_SAMP_NOVO_IMPRESSAOA_LIVRE "

                objAtualizaBancoDados.QUERY_NAME = vQuery

                TbRel = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If TbRel.Rows.Count > 0 Then
                    For Each linha As DataRow In TbRel.Rows
                        ' Thirty-four positional values plus the logo. This long list is where a
                        ' value most easily slips out of line when columns are added or moved, so
                        ' edit it together with the Columns.Add block.
                        tbImg.Rows.Add(linha.Item("CLASSE"), linha.Item("NCONS"), linha.Item("DESCPROV"), linha.Item("DESCREAL"), linha.Item("DEVCCEE"), linha.Item("COBCCEE"), linha.Item("DESCPROV_KWH"), linha.Item("DESCREAL_KWH"), linha.Item("DEVCCEE_KWH"), linha.Item("COBCCEE_KWH"), linha.Item("KWHPONTA"), linha.Item("KWHFORAP"), linha.Item("KWPONTA"), linha.Item("KWFORAP"), linha.Item("KWULTPONTA"), linha.Item("KWULTFORAP"), linha.Item("KWHRSPONTA"), linha.Item("KWHRSFORAP"), linha.Item("BANDEIRAPONTA"), linha.Item("BANDEIRAFORAP"), linha.Item("RECEITAPONTA"), linha.Item("RECEITAFORAP"), linha.Item("KWRSPONTA"), linha.Item("KWRSFORAP"), linha.Item("KWRSULTPONTA"), linha.Item("KWRSULTFORAP"), linha.Item("ENCARGOPONTA"), linha.Item("ENCARGOFORAP"), linha.Item("ENCARGORSPONTA"), linha.Item("ENCARGORSFORAP"), linha.Item("ICMS"), linha.Item("PIS"), linha.Item("COFINS"), linha.Item("REFATURAMENTO"), _logotipo)
                    Next
                End If

                ds.Tables.Add(tbImg)
                ' Table name matched to the free-market report class created below.
                ds.Tables(0).TableName = "REL_SAMP_NOVO_IMPRESSAOA_LIVRE"

                If ds.Tables(0).Rows.Count() = 0 Then
                    Exit Sub
                End If

                rpt = New rptRelSampNovoGrupoALivre
                rpt.SetDataSource(ds)

                'nomes de campos no crystal rel troubleshooting novo
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("MesAnoRef", Month(Me.dtpMesAno.Value) & "/" & Year(Me.dtpMesAno.Value))
                ' VB string literals have no escape sequences, so the backslash appears as a
                ' literal character in the title.
                rpt.SetParameterValue("NomeRel", "Grupo A - Livre\Parcial.Cativo")

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                ' The caption keeps the same literal backslash as the title.
                frmViewRelatorios.Text = "Relatório Grupo A - Livre\Parcial.Cativo"
                frmViewRelatorios.ShowDialog()

                'FIM GRUPO A LIVRE =========================================================================================================
            End If

        Catch ex As Exception
            ' Err is filled from the caught exception, so Err.Description carries the same message
            ' as ex. Any error inside the Try, such as a missing source column or an undeclared
            ' report parameter, ends here with a message box, and the method then returns
            ' normally.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


#End Region

End Class
