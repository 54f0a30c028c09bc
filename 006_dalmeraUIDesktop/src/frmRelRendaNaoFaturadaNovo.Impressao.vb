' Builds and shows the unbilled-revenue report. It reads detail rows and per-class total rows from
' two auxiliary tables through the shared database repository. It copies them into a DataSet under
' the table names the Crystal report binds to, and puts the company logo on each detail row. The
' company header fields, report type and associate values come from members set outside this
' method and are passed in as report parameters. The report opens modally in the shared viewer
' form, and any exception ends in an error message box instead of propagating.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.UTIL

Partial Friend Class frmRelRendaNaoFaturadaNovo
    Inherits Form

#Region "Atributos"

#End Region

    ''' <summary>
    ''' Only the report name rptRelRendaNaoFaturNovo does any work; any other name returns without
    ''' querying or showing anything.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim dtItems As DataTable
        Dim dtUF As DataTable
        Dim oEntidadeEmpresa As New entidadeEmpresa
        Dim oRepositorioEmpresa As New repositorioEmpresa
        Dim oEmpresa As Object
        Dim repDoc As ReportDocument
        Dim bytImagem() As Byte
        Dim dtTable As DataTable
        Dim dtTable2 As DataTable
        Dim datta2 As DataRow
        Dim sQuery As String
        Dim dsDataSet As DataSet

        Try
            repDoc = New ReportDocument

            If vNomeRPT = "rptRelRendaNaoFaturNovo" Then
                ' Loads the company records; when several come back, the loop keeps the logo of
                ' the last one, so every detail row carries that single image.
                oEmpresa = oRepositorioEmpresa.Select(oEntidadeEmpresa)

                If oEmpresa.Count <> 0 Then
                    For Each x As entidadeEmpresa In oEmpresa
                        bytImagem = x.LOGOTIPO
                    Next
                End If

                ' Every figure is typed as String, so the values reach the report as text and any
                ' numeric formatting or arithmetic has to happen inside the report; only IMAGEM
                ' holds raw bytes.
                dtTable = New DataTable
                dtTable.Columns.Add("ANOMES", GetType(String))
                dtTable.Columns.Add("NOME", GetType(String))
                dtTable.Columns.Add("NUMNF", GetType(String))
                dtTable.Columns.Add("ZLC", GetType(String))
                dtTable.Columns.Add("CLASSE", GetType(String))
                dtTable.Columns.Add("NMCLASSE", GetType(String))
                dtTable.Columns.Add("QTD_DIAS_LEIT", GetType(String))
                dtTable.Columns.Add("QTD_DIAS_LEIT_NAO", GetType(String))
                dtTable.Columns.Add("QTD_KWH", GetType(String))
                dtTable.Columns.Add("QTD_KWH_NAO", GetType(String))
                dtTable.Columns.Add("VLR_KWH", GetType(String))
                dtTable.Columns.Add("VLR_KWH_NAO", GetType(String))
                dtTable.Columns.Add("BAN_KWH", GetType(String))
                dtTable.Columns.Add("BAN_KWH_NAO", GetType(String))
                dtTable.Columns.Add("QTD_KW", GetType(String))
                dtTable.Columns.Add("QTD_KW_NAO", GetType(String))
                dtTable.Columns.Add("VLRKW", GetType(String))
                dtTable.Columns.Add("VLR_KW_NAO", GetType(String))
                dtTable.Columns.Add("QTD_KWU", GetType(String))
                dtTable.Columns.Add("QTD_KWU_NAO", GetType(String))
                dtTable.Columns.Add("VLRKWU", GetType(String))
                dtTable.Columns.Add("VLR_KWU_NAO", GetType(String))
                dtTable.Columns.Add("IMAGEM", GetType(System.Byte()))

                dtTable2 = New DataTable
                dtTable2.Columns.Add("ANOMES", GetType(String))
                dtTable2.Columns.Add("NMCLASSE", GetType(String))
                dtTable2.Columns.Add("QTD_KWH", GetType(String))
                dtTable2.Columns.Add("QTD_KWH_NAO", GetType(String))
                dtTable2.Columns.Add("VLR_KWH", GetType(String))
                dtTable2.Columns.Add("VLR_KWH_NAO", GetType(String))
                dtTable2.Columns.Add("BAN_KWH", GetType(String))
                dtTable2.Columns.Add("BAN_KWH_NAO", GetType(String))
                dtTable2.Columns.Add("QTD_KW", GetType(String))
                dtTable2.Columns.Add("QTD_KW_NAO", GetType(String))
                dtTable2.Columns.Add("VLRKW", GetType(String))
                dtTable2.Columns.Add("VLR_KW_NAO", GetType(String))
                dtTable2.Columns.Add("QTD_KWU", GetType(String))
                dtTable2.Columns.Add("QTD_KWU_NAO", GetType(String))
                dtTable2.Columns.Add("VLRKWU", GetType(String))
                dtTable2.Columns.Add("VLR_KWU_NAO", GetType(String))

                dsDataSet = New DataSet

                sQuery = ""
                sQuery = "SELECT * FROM AUX_REL_RENDA_NAOFATURADA  "
                ' The query text travels through the shared objAtualizaBancoDados object:
                ' QUERY_NAME must be set before each Consultar call, which returns the result rows
                ' as a DataTable.
                objAtualizaBancoDados.QUERY_NAME = sQuery
                dtItems = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dtItems.Rows.Count > 0 Then
                    For Each x As DataRow In dtItems.Rows
                        ' Values are passed by position, so their order must match the column
                        ' order defined above; every row receives the same logo byte array.
                        dtTable.Rows.Add(x("ANOMES"), x("NOME"), x("NUMNF"), x("ZLC"), x("CLASSE"), x("NMCLASSE"), x("QTD_DIAS_LEIT"), x("QTD_DIAS_LEIT_NAO"), x("QTD_KWH"), x("QTD_KWH_NAO"), x("VLR_KWH"), x("VLR_KWH_NAO"), x("BAN_KWH"), x("BAN_KWH_NAO"), x("QTD_KW"), x("QTD_KW_NAO"), x("VLRKW"), x("VLR_KW_NAO"), x("QTD_KWU"), x("QTD_KWU_NAO"), x("VLRKWU"), x("VLR_KWU_NAO"), bytImagem)
                    Next
                End If
                sQuery = ""
                ' The ORDER BY uses one comparison per class. Where the database evaluates each
                ' comparison as 0 or 1 and sorts ascending, a row that matches an earlier
                ' comparison sorts later. Unlisted classes therefore come first, then RESIDENCIAL,
                ' INDUSTRIAL and so on, with CONSUMO PRÓPRIO last. Example: a RESIDENCIAL row has
                ' keys (0,…,0,1) and an INDUSTRIAL row has (0,…,1,0), so RESIDENCIAL comes first
                ' at the tenth key.
                sQuery = "SELECT * FROM AUX_REL_RENDA_NAOFATURADA_total ORDER BY "
                sQuery = sQuery + " NMCLASSE = 'CONSUMO PRÓPRIO',"
                sQuery = sQuery + " NMCLASSE = 'CONSUMIDOR LIVRE',"
                sQuery = sQuery + " NMCLASSE = 'SERVIÇO PÚBLICO',"
                sQuery = sQuery + " NMCLASSE = 'ILUMINAÇÃO PÚBLICA',"
                sQuery = sQuery + " NMCLASSE = 'PODER PÚBLICO FEDERAL',"
                sQuery = sQuery + " NMCLASSE = 'PODER PÚBLICO ESTADUAL',"
                sQuery = sQuery + " NMCLASSE = 'PODER PÚBLICO MUNICIPAL',"
                sQuery = sQuery + " NMCLASSE = 'RURAL', "
                sQuery = sQuery + " NMCLASSE = 'COMERCIAL', "
                sQuery = sQuery + " NMCLASSE = 'INDUSTRIAL', "
                sQuery = sQuery + " NMCLASSE = 'RESIDENCIAL'"
                objAtualizaBancoDados.QUERY_NAME = sQuery
                ' dt2 is the query result itself and is added to the DataSet directly below, so
                ' the totals keep the column set and types the database returns.
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt2.Rows.Count > 0 Then
                    For Each x As DataRow In dt2.Rows
                        dtTable2.Rows.Add(x("ANOMES"), x("NMCLASSE"), x("QTD_KWH"), x("QTD_KWH_NAO"), x("VLR_KWH"), x("VLR_KWH_NAO"), x("BAN_KWH"), x("BAN_KWH_NAO"), x("QTD_KW"), x("QTD_KW_NAO"), x("VLRKW"), x("VLR_KW_NAO"), x("QTD_KWU"), x("QTD_KWU_NAO"), x("VLRKWU"), x("VLR_KWU_NAO"))
                    Next
                End If
                ' The names set here must match the tables the report was designed against;
                ' indexes 0 and 1 follow the order in which the tables are added.
                dsDataSet.Tables.Add(dtTable)
                dsDataSet.Tables(0).TableName = "REL_RENDA_NAOFATURADA"
                dsDataSet.Tables.Add(dt2)
                dsDataSet.Tables(1).TableName = "REL_RENDA_NAOFATURADA_TOTAL"

                ' Only the detail table is checked: empty details abort with a notice, while an
                ' empty totals table still lets the report open.
                If dsDataSet.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If

                ' Replaces the blank ReportDocument created at the top with the typed report class
                ' before the data is bound.
                repDoc = New rptRelRendaNaoFaturNovo
                repDoc.SetDataSource(dsDataSet)

                ' Each name must match a parameter defined in the report; the values come from
                ' form-level members filled elsewhere.
                repDoc.SetParameterValue("nomeempresa", sNomeEmpresa)
                repDoc.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                repDoc.SetParameterValue("cepempresa", sCepEmpresa)
                repDoc.SetParameterValue("ufempresa", sUFempresa)
                repDoc.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                repDoc.SetParameterValue("bairroempresa", sBairroEmpresa)
                repDoc.SetParameterValue("foneempresa", sFoneEmpresa)
                repDoc.SetParameterValue("websiteempresa", sWebEmpresa)
                repDoc.SetParameterValue("TpRel", TipoRel)
                repDoc.SetParameterValue("Associado", Associado)

                ' The viewer form receives the report and is shown modally, so this method returns
                ' only after the viewer is closed.
                frmViewRelatorios.rpt = repDoc
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Renda não Faturada"
                frmViewRelatorios.ShowDialog()

            End If

        Catch _err As Exception
            ' The text comes from Err.Description, which Visual Basic fills when the exception is
            ' caught, followed by the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
