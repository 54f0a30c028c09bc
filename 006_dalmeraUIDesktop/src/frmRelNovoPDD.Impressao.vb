' Builds and shows the PCLD summary report for this form and manages the scratch database tables
' that feed it. sCriaTabelaAuxiliar drops and recreates four work tables.
' ImprimeDetalhamentosPaisagem2 sums item values by code into twelve labelled groups and appends
' them to AUX_PDD_SINTETICO_ITENS. lPrint reads AUX_PDD_SINTETICO and AUX_PDD_SINTETICO_ITENS into
' an in-memory DataSet bound to a Crystal Reports document, although no method in this file
' inserts into AUX_PDD_SINTETICO. The tables must exist before any insert or read, so
' sCriaTabelaAuxiliar has to run first, and closing the form drops all four again.
Imports dalmera.Util.Utilidades
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine


Partial Class frmRelNovoPDD
    Inherits System.Windows.Forms.Form

    '****************************
    '****************************

    Private Sub lPrint(ByVal vNomeRPT As String)
        '*************************************************
        Dim repositorioEmpresa As New BLL.Repositorio.repositorioEmpresa
        Dim objEmpresa As New ENTIDADE.entidadeEmpresa
        ' This local shadows the form's LImagem field. sDadosEmpresa fills Me.LImagem, but the
        ' report rows use this local, which is set only by the repository loop below.
        Dim LImagem As Byte()
        ' Fills the form's company fields that become report parameters further down. The last two
        ' arguments are passed as empty strings.
        Call sDadosEmpresa(Me.LImagem, Me.sNomeEmpresa, Me.sEnderecoEmpresa, Me.sCepEmpresa, Me.sCidadeEmpresa, Me.sUFempresa, Me.sBairroEmpresa, Me.sFoneEmpresa, Me.sWebEmpresa, "", "")
        ' A freshly created entity is passed as the Select argument. The loop keeps the LOGOTIPO
        ' of the last record returned, so with several records the last logo wins, and with none
        ' LImagem stays Nothing.
        Dim LResultado = repositorioEmpresa.Select(objEmpresa)
        If LResultado.Count <> 0 Then
            For Each reg As dalmera.ENTIDADE.entidadeEmpresa In LResultado
                LImagem = reg.LOGOTIPO
            Next
        End If
        '**************************************************
        Dim rptRelSintetico1 As ReportDocument = Nothing
        ' The Finally block runs on every exit from this Try, including the Exit Sub for an empty
        ' report and any exception. It restores the cursor and releases the report document.
        Try
            ' Only this report name is handled. Any other name builds nothing, but the Finally
            ' block still runs.
            If vNomeRPT = "rptRelPDDNovo" Then
                '*******************************
                Dim dt, dtPrint, dtPrint1 As DataTable
                Dim dr As DataRow
                Dim dro As DataRow
                Dim dsCentralizadora As DataSet
                Dim sqlscript As String

                ' Mirrors the columns of AUX_PDD_SINTETICO, plus IMAGENS, which carries the
                ' company logo bytes in every row. Rows.Add below is positional, so the column
                ' order here must match its argument order.
                dtPrint = New DataTable
                dtPrint.Columns.Add("CLASSE", GetType(String))
                dtPrint.Columns.Add("NCONS", GetType(String))
                dtPrint.Columns.Add("KWHFAT", GetType(String))
                dtPrint.Columns.Add("FORNLIQUIDO", GetType(String))
                dtPrint.Columns.Add("BANDEIRA", GetType(String))
                dtPrint.Columns.Add("ICMS", GetType(String))
                dtPrint.Columns.Add("PIS", GetType(String))
                dtPrint.Columns.Add("COFINS", GetType(String))
                dtPrint.Columns.Add("REATIVO", GetType(String))
                dtPrint.Columns.Add("DIFDEMANDA", GetType(String))
                dtPrint.Columns.Add("SUBSIDIO", GetType(String))
                dtPrint.Columns.Add("SUBTRIB", GetType(String))
                dtPrint.Columns.Add("TOTAL1102", GetType(String))
                dtPrint.Columns.Add("ILUMPUB", GetType(String))
                dtPrint.Columns.Add("JELETR", GetType(String))
                dtPrint.Columns.Add("TAXADOS", GetType(String))
                dtPrint.Columns.Add("DIVERSOS", GetType(String))
                dtPrint.Columns.Add("CONVENIOS", GetType(String))
                dtPrint.Columns.Add("TOTAL", GetType(String))
                dtPrint.Columns.Add("TOTALLIQUIDO", GetType(String))
                dtPrint.Columns.Add("REVERSO", GetType(String))
                dtPrint.Columns.Add("IMAGENS", GetType(Byte()))

                ' Ten item columns. DETALHAMENTO receives the GRUPO value of each item row, not a
                ' column of the same name.
                dtPrint1 = New DataTable
                dtPrint1.Columns.Add("TIPO", GetType(String))
                dtPrint1.Columns.Add("DATAAUX", GetType(String))
                dtPrint1.Columns.Add("DIASAUX", GetType(String))
                dtPrint1.Columns.Add("BANCO", GetType(String))
                dtPrint1.Columns.Add("ZONA", GetType(String))
                dtPrint1.Columns.Add("NMCIDADE", GetType(String))
                dtPrint1.Columns.Add("CODIGO", GetType(String))
                dtPrint1.Columns.Add("VALOR", GetType(String))
                dtPrint1.Columns.Add("DESCRICAO", GetType(String))
                dtPrint1.Columns.Add("DETALHAMENTO", GetType(String))

                dsCentralizadora = New DataSet
                sqlscript = ""
                ' Values are copied by column name, so AUX_PDD_SINTETICO must have the columns
                ' sCriaTabelaAuxiliar creates for it.
                sqlscript = "SELECT * FROM AUX_PDD_SINTETICO "
                Me.objAtualizaBancoDados.QUERY_NAME = sqlscript
                dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        ' Twenty-one text values followed by the logo fill the 22 columns of
                        ' dtPrint in order.
                        dtPrint.Rows.Add(dr("CLASSE"), dr("NCONS"), dr("KWHFAT"), dr("FORNLIQUIDO"), dr("BANDEIRA"),
                             dr("ICMS"), dr("PIS"), dr("COFINS"), dr("REATIVO"), dr("DIFDEMANDA"), dr("SUBSIDIO"),
                             dr("SUBTRIB"), dr("TOTAL1102"), dr("ILUMPUB"), dr("JELETR"), dr("TAXADOS"),
                             dr("DIVERSOS"), dr("CONVENIOS"), dr("TOTAL"), dr("TOTALLIQUIDO"), dr("REVERSO"), LImagem)
                    Next
                End If

                sqlscript = ""
                sqlscript = "SELECT * FROM AUX_PDD_SINTETICO_ITENS "
                Me.objAtualizaBancoDados.QUERY_NAME = sqlscript
                ' The result lands in the form field dt1 rather than a local, so it stays on the
                ' form after this method returns.
                Me.dt1 = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each dro In dt1.Rows
                        ' GRUPO holds the group label written by ImprimeDetalhamentosPaisagem2,
                        ' for example "Convênios". It is placed in the tenth column, DETALHAMENTO.
                        dtPrint1.Rows.Add(dro("TIPO"), dro("DATAAUX"), dro("DIASAUX"), dro("BANCO"),
                                              dro("ZONA"), dro("NMCIDADE"), dro("CODIGO"), dro("VALOR"),
                                              dro("DESCRICAO"), dro("GRUPO"))
                    Next
                End If

                dsCentralizadora.Tables.Add(dtPrint)
                ' SetDataSource binds DataSet tables to the report's tables by name, so these
                ' names must stay as the report expects.
                dsCentralizadora.Tables(0).TableName = ("REL_PDD_SINTETICO")

                dsCentralizadora.Tables.Add(dtPrint1)
                dsCentralizadora.Tables(1).TableName = ("REL_PDD_SINTETICO_ITENS")

                ' Only the summary table is checked. An empty item table still produces a report.
                ' Exit Sub here still passes through Finally, where the report is still Nothing.
                If dsCentralizadora.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                '*******************************
                rptRelSintetico1 = New rptRelPDDNovo
                ' The data source is bound first, and the company parameters are set afterwards on
                ' the same document.
                rptRelSintetico1.SetDataSource(dsCentralizadora)
                rptRelSintetico1.SetParameterValue("nomeempresa", Me.sNomeEmpresa)
                rptRelSintetico1.SetParameterValue("enderecoempresa", Me.sEnderecoEmpresa)
                rptRelSintetico1.SetParameterValue("cepempresa", Me.sCepEmpresa)
                rptRelSintetico1.SetParameterValue("ufempresa", Me.sUFempresa)
                rptRelSintetico1.SetParameterValue("cidadeempresa", Me.sCidadeEmpresa)
                rptRelSintetico1.SetParameterValue("bairroempresa", Me.sBairroEmpresa)
                rptRelSintetico1.SetParameterValue("foneempresa", Me.sFoneEmpresa)
                rptRelSintetico1.SetParameterValue("websiteempresa", Me.sWebEmpresa)
                '**************************************************
                frmViewRelatorios.rpt = rptRelSintetico1
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = ("Relatório PCLD")
                ' ShowDialog blocks until the viewer closes. Only then does Finally close and
                ' dispose the report, so the document stays alive while it is on screen.
                frmViewRelatorios.ShowDialog()
            End If

        Catch ex As Exception
            ' Err.Description gives the Visual Basic error text of the exception just caught.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If rptRelSintetico1 IsNot Nothing Then
                rptRelSintetico1.Close()
                rptRelSintetico1.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Drops the four work tables that sCriaTabelaAuxiliar creates. "if exists" makes dropping a
    ''' table that was never created harmless. All drops share one Try, so a failure skips the drops
    ''' after it.
    ''' </summary>
    Private Sub frmRelNovoPDD_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The table name comes from the form field istrTabela by plain concatenation, and the
            ' second item table is that name plus "_itens".
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_PDD_SINTETICO"
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela & "_itens"
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_PDD_SINTETICO_ITENS"
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub sCriaTabelaAuxiliar()
        Try
            ' Each table is dropped before it is created, so calling this again yields empty
            ' tables and discards earlier contents.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            Dim lstrsql As String = ""
            ' Every column is VARCHAR, so amounts and quantities are stored as text.
            lstrsql = "create table " & istrTabela & "("
            lstrsql &= "tipo VARCHAR(10),"
            lstrsql &= "datapag VARCHAR(10),"
            lstrsql &= "classe VARCHAR(20),"
            lstrsql &= "ta VARCHAR(20),"
            lstrsql &= "banco VARCHAR(10),"
            lstrsql &= "nmbanco VARCHAR(50),"
            lstrsql &= "kwh_fat VARCHAR(20),"
            lstrsql &= "consumo VARCHAR(20),"
            lstrsql &= "bandeira VARCHAR(20),"
            lstrsql &= "icms VARCHAR(20),"
            lstrsql &= "reativo VARCHAR(20),"
            lstrsql &= "tip VARCHAR(20),"
            lstrsql &= "dif_eltrbr VARCHAR(20),"
            lstrsql &= "ece VARCHAR(20),"
            lstrsql &= "icms_ece VARCHAR(20),"
            lstrsql &= "multa_ece VARCHAR(20),"
            lstrsql &= "pis VARCHAR(20),"
            lstrsql &= "cofins VARCHAR(20),"
            lstrsql &= "icmspiscof VARCHAR(20),"
            lstrsql &= "taxados VARCHAR(20),"
            lstrsql &= "diversos VARCHAR(20),"
            lstrsql &= "convenios VARCHAR(20),"
            lstrsql &= "retencao VARCHAR(20),"
            lstrsql &= "vkwh_dev_p VARCHAR(20),"
            lstrsql &= "vkwh_dev_fp VARCHAR(20),"
            lstrsql &= "vkwh_utr_p VARCHAR(20),"
            lstrsql &= "vkwh_utr_fp VARCHAR(20),"
            lstrsql &= "icms_st VARCHAR(20),"
            lstrsql &= "pis_st VARCHAR(20),"
            lstrsql &= "cofins_st VARCHAR(20),"
            lstrsql &= "reverso VARCHAR(20),"
            lstrsql &= "reversoimporte VARCHAR(20),"
            lstrsql &= "total VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = lstrsql
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_PDD_SINTETICO"
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            lstrsql = ""
            ' These column names are the ones lPrint reads by name into dtPrint. Renaming one here
            ' breaks that lookup.
            lstrsql = "create table AUX_PDD_SINTETICO ("
            lstrsql &= "CLASSE VARCHAR(20),"
            lstrsql &= "NCONS VARCHAR(30),"
            lstrsql &= "KWHFAT VARCHAR(20),"
            lstrsql &= "FORNLIQUIDO VARCHAR(20),"
            lstrsql &= "BANDEIRA  VARCHAR(30),"
            lstrsql &= "ICMS VARCHAR(20),"
            lstrsql &= "PIS VARCHAR(20),"
            lstrsql &= "COFINS VARCHAR(50),"
            lstrsql &= "REATIVO VARCHAR(20),"
            lstrsql &= "DIFDEMANDA VARCHAR(50),"
            lstrsql &= "SUBSIDIO VARCHAR(20),"
            lstrsql &= "SUBTRIB VARCHAR(20),"
            lstrsql &= "TOTAL1102 VARCHAR(20),"
            lstrsql &= "ILUMPUB VARCHAR(20),"
            lstrsql &= "JELETR VARCHAR(20),"
            lstrsql &= "TAXADOS VARCHAR(20),"
            lstrsql &= "DIVERSOS VARCHAR(20),"
            lstrsql &= "CONVENIOS VARCHAR(20),"
            lstrsql &= "TOTAL VARCHAR(20),"
            lstrsql &= "TOTALLIQUIDO VARCHAR(20),"
            lstrsql &= "REVERSO VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = lstrsql
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            '**************************
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela & "_itens"
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            lstrsql = ""
            ' This table holds the tipo, dataaux, codigo and valor columns.
            ' ImprimeDetalhamentosPaisagem2 groups the codigo and valor columns of whichever table
            ' it is given.
            lstrsql = "create table " & istrTabela & "_itens ("
            lstrsql &= "tipo VARCHAR(10),"
            lstrsql &= "dataaux VARCHAR(10),"
            lstrsql &= "codigo VARCHAR(20),"
            lstrsql &= "valor  VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = lstrsql
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_PDD_SINTETICO_ITENS"
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
            lstrsql = ""
            ' The columns match the INSERT in ImprimeDetalhamentosPaisagem2 and the reads in
            ' lPrint. grupo carries the group label.
            lstrsql = "create table AUX_PDD_SINTETICO_ITENS ("
            lstrsql &= "tipo VARCHAR(50),"
            lstrsql &= "grupo VARCHAR(50),"
            lstrsql &= "dataaux VARCHAR(10),"
            lstrsql &= "diasaux VARCHAR(10),"
            lstrsql &= "banco  VARCHAR(50),"
            lstrsql &= "zona VARCHAR(10),"
            lstrsql &= "nmcidade VARCHAR(50),"
            lstrsql &= "codigo VARCHAR(20),"
            lstrsql &= "valor  VARCHAR(20),"
            lstrsql &= "descricao  VARCHAR(50))"
            objExecAtualizaBancoDados.QUERY_NAME = lstrsql
            Me.repositorioExecAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)

            '**************************

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Of the parameters, only astrTabelaItens, sTipo, astrZona and sDescricao shape the rows it
    ''' writes. For each of twelve code filters it sums valor per code in astrTabelaItens and
    ''' inserts one AUX_PDD_SINTETICO_ITENS row per code, tagged with the group label.
    ''' </summary>
    Public Sub ImprimeDetalhamentosPaisagem2(astrTabelaItens As String, aintTpRel As Integer, Optional aintTipo As Integer = 3, Optional aintRelatorio As Integer = 0, Optional adteFxIni As String = "", Optional adteFxFim As String = "", Optional alngBanco As Long = 0, Optional astrZona As String = "", Optional alngDiasIni As Long = 0, Optional alngDiasFim As Long = 999999999, Optional sTipo As String = "", Optional sDescricao As String = "")

        '*******************************************************
        Try

            Dim lngCont2 As Long
            Dim literal As String
            Dim lstrsql As String
            Dim strSQLwhere As String
            Dim dblVLR As Double
            Dim lstrCodigo As String
            Dim lstrDescri As String
            Dim strImprimir As String
            Dim dblValor As Double

            Dim SQLwhere(12) As Object
            Dim RotuloTot(12) As Object
            Dim Colunass(12) As Object

            Dim Larguras As String
            Dim Cabecalh As String

            Larguras = "<13mm|<40mm|>15mm;"
            Cabecalh = "Código|Descrição|Valor"

            ' Slots 1 to 12 are used and slot 0 is skipped by the loop. The NOT IN lists in groups
            ' 1 and 5 hold back codes that groups 2, 3, 4, 6, 8 and 9 claim. Checked filter by
            ' filter, no code matches two filters, so each code is inserted at most once per call.
            SQLwhere(1) = " WHERE ((MID(codigo, 1, 4)='9080' AND codigo NOT IN('9080000092','9080000098')) OR codigo IN('9070000061','9070000066','9070000067')) "
            SQLwhere(2) = " WHERE codigo = '9070000082' "
            SQLwhere(3) = " WHERE codigo = '9070000079' "
            SQLwhere(4) = " WHERE LEFT(codigo,9) = '907000003' "
            SQLwhere(5) = " WHERE MID(codigo,1,4)='9070' AND LEFT(codigo,9) <> '907000003' AND codigo NOT IN('9070000004','9070000051','9070000082','9070000087','9070000088','9070000090','9070000091','9070000092','9070000093','9070000079','9070000061','9070000066','9070000067') "
            SQLwhere(6) = " WHERE (MID(codigo,1,4) IN('9040','9050') OR codigo IN('9070000051'))"
            SQLwhere(7) = " WHERE MID(codigo,1,4)='9030' "
            SQLwhere(8) = " WHERE (codigo='9070000088' OR MID(codigo,1,4)='9090') "
            SQLwhere(9) = " WHERE codigo IN('0302020032','9080000098','9070000087','9070000091', '9080000092','9070000004','9070000090','9070000092','9070000093') "

            SQLwhere(10) = " WHERE codigo IN('0302020051','0302020052','0302020053','0302020054') "
            SQLwhere(11) = " WHERE codigo IN('0602020001','0602020002','0602020003') "
            SQLwhere(12) = " WHERE codigo IN('0302020008','0302020015','0302020011','0302020010','0302020023','0302020072','0302020031','0302020029','0302020030','0302020021') "

            ' The label at each index becomes GRUPO for rows found by the filter at the same
            ' index.
            Colunass(1) = "Diversos"
            Colunass(2) = "Dev.Dup.Pgto"
            Colunass(3) = "Bonus Itaipu"
            Colunass(4) = "Ressarc.IDQUAL"
            Colunass(5) = "Outras Devoluções"
            Colunass(6) = "Taxados"
            Colunass(7) = "Convênios"
            Colunass(8) = "Retenções"
            Colunass(9) = "Outros"
            Colunass(10) = "Livres"
            Colunass(11) = "Livres - Substituição Tributária"
            Colunass(12) = "COOPERATIVAS"

            RotuloTot(1) = literal
            RotuloTot(2) = literal
            RotuloTot(3) = literal
            RotuloTot(4) = literal
            RotuloTot(5) = literal
            RotuloTot(6) = "76mm"
            RotuloTot(7) = "145mm"
            RotuloTot(8) = "145mm"
            RotuloTot(9) = "214mm"
            RotuloTot(10) = "214mm"
            RotuloTot(11) = "214mm"
            RotuloTot(12) = "214mm"

            ' Appending a filter and the grouping yields one row per distinct codigo, with its
            ' summed valor.
            lstrsql = "SELECT `codigo`, SUM(`valor`) AS `valor` FROM " & astrTabelaItens
            For lngCont2 = 1 To UBound(SQLwhere)
                dblVLR = 0
                strSQLwhere = SQLwhere(lngCont2) & " group by codigo asc"
                objAtualizaBancoDados.QUERY_NAME = lstrsql & strSQLwhere
                ' dt is a form field and is overwritten for each group.
                dt = Me.repositorioAtualizaBancoDados.Consultar(Me.objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        ' A NULL code becomes an empty string before the description lookup.
                        lstrCodigo = IIf(IsDBNull(dr("codigo")), "", dr("codigo"))
                        ' codTodescri supplies the description, then "DESCONTO" and "CONFORME" are
                        ' shortened to "DESC." and "CONF.".
                        lstrDescri = Replace(Replace(codTodescri(lstrCodigo), "DESCONTO", "DESC."), "CONFORME", "CONF.")
                        ' Both comparisons rely on implicit numeric conversion of the substrings.
                        ' Example: "9040000003" starts with 9040 and ends in 3, so " (B -
                        ' Trifásico)" is appended. A final digit outside 1 to 4 appends nothing.
                        If Strings.Left(lstrCodigo, 4) = 9040 Then
                            lstrDescri &= IIf(Strings.Right(lstrCodigo, 1) = 1, " (B - Monofásico)", IIf(Strings.Right(lstrCodigo, 1) = 2, " (B - Bifásico)", IIf(Strings.Right(lstrCodigo, 1) = 3, " (B - Trifásico)", IIf(Strings.Right(lstrCodigo, 1) = 4, " (A)", ""))))
                        End If
                        ' A NULL sum counts as zero.
                        dblValor = IIf(IsDBNull(dr("valor")), 0, dr("valor"))
                        ' The two sign steps together make every 9070 or 9090 amount non-positive.
                        ' Example: -50 becomes 50, then -50; 30 becomes -30. Amounts for other
                        ' codes keep their sign.
                        If dblValor < 0 And (Strings.Left(lstrCodigo, 4) = "9070" Or Strings.Left(lstrCodigo, 4) = "9090") Then
                            dblValor *= -1
                        End If
                        If Mid(lstrCodigo, 1, 4) = "9070" Or Mid(lstrCodigo, 1, 4) = "9090" Then
                            dblValor *= -1
                        End If
                        ' MySQL-style INSERT ... SET. Text values pass through SqlTexto. DATAAUX,
                        ' DIASAUX and BANCO get the literal text 'NULO', not SQL NULL.
                        strImprimir = "INSERT INTO AUX_PDD_SINTETICO_ITENS SET "
                        strImprimir &= "GRUPO = '" & Colunass(lngCont2) & "' ,"
                        strImprimir &= "TIPO = '" & SqlTexto(sTipo) & "' ,"
                        strImprimir &= "DATAAUX = 'NULO',"
                        strImprimir &= "DIASAUX = 'NULO',"
                        strImprimir &= "BANCO = 'NULO' ,"
                        strImprimir &= "ZONA = '" & SqlTexto(astrZona) & "',"
                        strImprimir &= "NMCIDADE = '" & SqlTexto(sDescricao) & "',"
                        strImprimir &= "CODIGO = '" & SqlTexto(lstrCodigo) & "',"
                        ' Format follows the current culture. For example, 1234.5 becomes
                        ' "1,234.50" under en-US and "1.234,50" under pt-BR, and it is stored as
                        ' that text.
                        strImprimir &= "VALOR = '" & Format(dblValor, "#,##0.00") & "',"
                        strImprimir &= "DESCRICAO = '" & SqlTexto(lstrDescri) & "'"
                        objExecAtualizaBancoDados.QUERY_NAME = strImprimir
                        ' Each row is inserted at once. An exception jumps to the Catch, and the
                        ' rows already inserted stay in the table.
                        Me.repositorioAtualizaBancoDados.Execute(Me.objExecAtualizaBancoDados)
                    Next
                End If
            Next


        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: ImprimeDetalhamentosPaisagem2" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles backslashes and then single quotes so the value fits inside a quoted MySQL literal.
    ''' For example, O'Neil\A becomes O''Neil\\A.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

End Class
