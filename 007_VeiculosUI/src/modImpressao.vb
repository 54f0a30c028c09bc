Imports CrystalDecisions.Windows.Forms

Namespace Global.Relatorio.UI

    ''' <summary>
    ''' Prints vehicle movements: report rptMovimentoVeiculos over the movements that meet the filters given (a
    ''' vehicle, one movement, a period of departure dates, an indicativo, a works order; 0, Nothing or "" leave a
    ''' filter out), with their crew and OS, shown in a report viewer owned by pFormOrigem.
    ''' </summary>
    Public Module modImpressao

        Public Sub ImprimirMovimentoVeiculos(ByVal pFormOrigem As Form, ByVal pIdVeiculo As Integer, ByVal pIdMovimento As Integer, ByVal pDataInicial As Object, ByVal pDataFinal As Object, ByVal pIndicativo As String, ByVal pOrdem As String)
            Dim cmd As New ADODB.Command
            Dim filtros As String = ""
            cmd.ActiveConnection = classMySQL.dbConnection
            If pIdVeiculo > 0 Then Filtrar(cmd, filtros, "`id_veiculo` = ?", ADODB.DataTypeEnum.adInteger, pIdVeiculo)
            If pIdMovimento > 0 Then Filtrar(cmd, filtros, "`id` = ?", ADODB.DataTypeEnum.adInteger, pIdMovimento)
            If pDataInicial IsNot Nothing Then Filtrar(cmd, filtros, "`data` >= ?", ADODB.DataTypeEnum.adDate, pDataInicial)
            If pDataFinal IsNot Nothing Then Filtrar(cmd, filtros, "`data` <= ?", ADODB.DataTypeEnum.adDate, pDataFinal)
            If pIndicativo & "" <> "" Then Filtrar(cmd, filtros, "`indicativo` = ?", ADODB.DataTypeEnum.adVarChar, pIndicativo)
            If pOrdem & "" <> "" Then Filtrar(cmd, filtros, "`ordem` = ?", ADODB.DataTypeEnum.adVarChar, pOrdem)

            Dim dados As New DataSet("MovimentoVeiculos")
            Dim movimentos As String = "SELECT `id` FROM " & classPrincipal.strBD_Veiculos & ".`movto_veiculo` WHERE 1 = 1" & filtros
            For Each tabela As String In {"movto_veiculo", "movto_veiculo_det", "movto_veiculo_os"}
                cmd.CommandText = "SELECT * FROM " & classPrincipal.strBD_Veiculos & ".`" & tabela & "` WHERE " & _
                                  IIf(tabela = "movto_veiculo", "1 = 1" & filtros & " ORDER BY `data`, `id`", "`id_movto_veiculo` IN (" & movimentos & ")")
                dados.Tables.Add(ParaDataTable(cmd.Execute(), tabela))
            Next

            Dim rpt As New rptMovimentoVeiculos
            rpt.SetDataSource(dados)
            Dim visualizador As New Form With {.Text = "Movimentação de Veículos", .Size = New Size(900, 600)}
            visualizador.Controls.Add(New CrystalReportViewer With {.Dock = DockStyle.Fill, .ReportSource = rpt})
            visualizador.Show(pFormOrigem)
        End Sub

        ' Both selects take the filter's value: the list of movements, and the movements inside the details' IN.
        Private Sub Filtrar(ByVal cmd As ADODB.Command, ByRef filtros As String, ByVal condicao As String, ByVal tipo As ADODB.DataTypeEnum, ByVal valor As Object)
            filtros &= " AND " & condicao
            cmd.Parameters.Append(cmd.CreateParameter("", tipo, ADODB.ParameterDirectionEnum.adParamInput, 255, valor))
        End Sub

        Private Function ParaDataTable(ByVal rs As ADODB.Recordset, ByVal nome As String) As DataTable
            Dim dt As New DataTable(nome)
            For i As Integer = 0 To rs.Fields.Count - 1
                dt.Columns.Add(rs.Fields(i).Name)
            Next
            Do While Not rs.EOF
                dt.Rows.Add(Enumerable.Range(0, rs.Fields.Count).Select(Function(i) rs.Fields(i).Value).ToArray())
                rs.MoveNext()
            Loop
            Return dt
        End Function

    End Module

End Namespace
