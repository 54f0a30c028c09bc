' Builds the data behind the service-request printouts and opens the chosen Crystal report in the
' shared viewer form. lPrint picks a branch by report name and runs each query the same way: it
' writes the SQL into objAtualizaBancoDados.QUERY_NAME, then calls
' repositorioAtualizaBancoDados.Consultar, which returns a DataTable. The rows are gathered into a
' DataSet whose tables are given the names the report is designed against. The method then creates
' the report, attaches the DataSet and, for the order-of-service reports, adds the company
' parameters. It reads form-level state: ilngUnidId, istrGrupo, lstrProto, LImagem and the company
' strings.
Imports MSClient
Imports gerenciador.Util.FuncoesString
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Friend Class frmSolServ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the data for the named report and shows it in the viewer. It handles only
    ''' "rptOS_PRITAVEX", "rptOS_PRITAVEXCarga" and "rptcroquiOS". Any exception is caught and shown as
    ''' a message rather than passed to the caller.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        ' Every step sits inside this Try, including the queries, the report construction and the
        ' modal viewer. A failure at any point ends the routine with an error message and nothing
        ' is returned to the caller.
        Try
            Dim dt, dt2, dt_uf, dt_OS_ATU, dt_OS_CARGA, dt_Tpo_Fases, dt_Tpo_Medidor, dt_Tpo_Grandeza_Medida, dt_SolServ As DataTable
            Dim dr, dr_OS_ATU, dr_OS_CARGA, dr_Tpo_Fases, dr_Tpo_Medidor, dr_Tpo_Grandeza_Medida, dr_SolServ As DataRow
            Dim dc As DataColumn
            Dim ds, ds2 As DataSet
            Dim ok As Boolean
            Dim sSQL As String
            Dim Rel As ReportDocument
            ' Rel starts as a plain ReportDocument so the variable is never Nothing. It is
            ' replaced by a concrete report class only when the name matches one of the three
            ' known reports.
            Rel = New ReportDocument

            ' ok means "nothing to print", not success. It becomes True only when the main table
            ' of the chosen report has no rows, and that shows the information message and exits
            ' early.
            ok = False
            If vNomeRPT = "rptOS_PRITAVEX" Or vNomeRPT = "rptOS_PRITAVEXCarga" Then

                ' The column order here must match the positional Rows.Add call below. Every
                ' column is a String except IMAGEM.
                dt_OS_ATU = New DataTable
                dt_OS_ATU.Columns.Add("NM_USUARIO", GetType(String))
                dt_OS_ATU.Columns.Add("PROTOCOLO", GetType(String))
                dt_OS_ATU.Columns.Add("ZONA", GetType(String))
                dt_OS_ATU.Columns.Add("LIVRO", GetType(String))
                dt_OS_ATU.Columns.Add("CONTA", GetType(String))
                dt_OS_ATU.Columns.Add("ROTA", GetType(String))
                dt_OS_ATU.Columns.Add("UNID_ID", GetType(String))
                dt_OS_ATU.Columns.Add("NOME", GetType(String))
                dt_OS_ATU.Columns.Add("ENDERECO", GetType(String))
                dt_OS_ATU.Columns.Add("BAIRRO", GetType(String))
                dt_OS_ATU.Columns.Add("CIDADE", GetType(String))
                dt_OS_ATU.Columns.Add("IE", GetType(String))
                dt_OS_ATU.Columns.Add("PONTO_REFER", GetType(String))
                dt_OS_ATU.Columns.Add("MEDIDOR", GetType(String))
                dt_OS_ATU.Columns.Add("CLASSE", GetType(String))
                dt_OS_ATU.Columns.Add("TA", GetType(String))
                dt_OS_ATU.Columns.Add("FASE", GetType(String))
                dt_OS_ATU.Columns.Add("FASELIG", GetType(String))
                dt_OS_ATU.Columns.Add("ATIVIDADE", GetType(String))
                dt_OS_ATU.Columns.Add("SERVSOL", GetType(String))
                dt_OS_ATU.Columns.Add("DESCR_SERV", GetType(String))
                dt_OS_ATU.Columns.Add("PRIORIDADE", GetType(String))
                dt_OS_ATU.Columns.Add("ZONA_SERV", GetType(String))
                dt_OS_ATU.Columns.Add("ATENDENTE", GetType(String))
                dt_OS_ATU.Columns.Add("DATA_SOLI", GetType(String))
                dt_OS_ATU.Columns.Add("HORA_SOLI", GetType(String))
                dt_OS_ATU.Columns.Add("NOME_SOLI", GetType(String))
                dt_OS_ATU.Columns.Add("RG_SOLI", GetType(String))
                dt_OS_ATU.Columns.Add("SITUACAO", GetType(String))
                dt_OS_ATU.Columns.Add("NOMEANT", GetType(String))
                dt_OS_ATU.Columns.Add("MEDANT", GetType(String))
                dt_OS_ATU.Columns.Add("NOMEPOS", GetType(String))
                dt_OS_ATU.Columns.Add("MEDPOS", GetType(String))
                dt_OS_ATU.Columns.Add("PADRAO", GetType(String))
                dt_OS_ATU.Columns.Add("TP_LIGACAO", GetType(String))
                dt_OS_ATU.Columns.Add("TELEFONE_DDD", GetType(String))
                dt_OS_ATU.Columns.Add("CELULAR", GetType(String))
                dt_OS_ATU.Columns.Add("CELULAR_DDD", GetType(String))
                dt_OS_ATU.Columns.Add("SEQ", GetType(String))
                dt_OS_ATU.Columns.Add("TIPO_MEDIDOR", GetType(String))
                dt_OS_ATU.Columns.Add("INSTAL", GetType(String))
                dt_OS_ATU.Columns.Add("IDMEDIDOR", GetType(String))
                ' IMAGEM holds bytes and is filled from the form's LImagem for each row, so every
                ' row of the report carries the same image.
                dt_OS_ATU.Columns.Add("IMAGEM", GetType(Byte()))
                ds = New DataSet

                sSQL = ""
                ' The staging table is filtered by the workstation's name, stored as NM_USUARIO.
                ' For example, a computer named CAIXA01 produces WHERE NM_USUARIO = 'CAIXA01', so
                ' each machine prints only the rows staged under its own name.
                sSQL = "SELECT * FROM AUX_REL_OS_ARREC WHERE NM_USUARIO = '" & My.Computer.Name & "'"
                ' The same query object is reused for every query in this method. QUERY_NAME must
                ' therefore be set immediately before each Consultar call, or the previous SQL
                ' would run again.
                objAtualizaBancoDados.QUERY_NAME = sSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' When the query returns no rows the loop is skipped and dt_OS_ATU stays empty.
                ' The check further down then turns this into the no-records message.
                If dt.Rows.Count > 0 Then
                    For Each dr_OS_ATU In dt.Rows

                        ' Values are matched by position, so the nth argument lands in the nth
                        ' column declared above. Adding a column means adding an argument at the
                        ' same place. LImagem comes last to fill IMAGEM.
                        dt_OS_ATU.Rows.Add(dr_OS_ATU.Item("NM_USUARIO"),
                                            dr_OS_ATU.Item("PROTOCOLO"),
                                            dr_OS_ATU.Item("ZONA"),
                                            dr_OS_ATU.Item("LIVRO"),
                                            dr_OS_ATU.Item("CONTA"),
                                            dr_OS_ATU.Item("ROTA"),
                                            dr_OS_ATU.Item("UNID_ID"),
                                            dr_OS_ATU.Item("NOME"),
                                            dr_OS_ATU.Item("ENDERECO"),
                                            dr_OS_ATU.Item("BAIRRO"),
                                            dr_OS_ATU.Item("CIDADE"),
                                            dr_OS_ATU.Item("IE"),
                                            dr_OS_ATU.Item("PONTO_REFER"),
                                            dr_OS_ATU.Item("MEDIDOR"),
                                            dr_OS_ATU.Item("CLASSE"),
                                            dr_OS_ATU.Item("TA"),
                                            dr_OS_ATU.Item("FASE"),
                                            dr_OS_ATU.Item("FASELIG"),
                                            dr_OS_ATU.Item("ATIVIDADE"),
                                            dr_OS_ATU.Item("SERVSOL"),
                                            dr_OS_ATU.Item("DESCR_SERV"),
                                            dr_OS_ATU.Item("PRIORIDADE"),
                                            dr_OS_ATU.Item("ZONA_SERV"),
                                            dr_OS_ATU.Item("ATENDENTE"),
                                            dr_OS_ATU.Item("DATA_SOLI"),
                                            dr_OS_ATU.Item("HORA_SOLI"),
                                            dr_OS_ATU.Item("NOME_SOLI"),
                                            dr_OS_ATU.Item("RG_SOLI"),
                                            dr_OS_ATU.Item("SITUACAO"),
                                            dr_OS_ATU.Item("NOMEANT"),
                                            dr_OS_ATU.Item("MEDANT"),
                                            dr_OS_ATU.Item("NOMEPOS"),
                                            dr_OS_ATU.Item("MEDPOS"),
                                            dr_OS_ATU.Item("PADRAO"),
                                            dr_OS_ATU.Item("TP_LIGACAO"),
                                            dr_OS_ATU.Item("TELEFONE_DDD"),
                                            dr_OS_ATU.Item("CELULAR"),
                                            dr_OS_ATU.Item("CELULAR_DDD"),
                                            dr_OS_ATU.Item("SEQ"),
                                            dr_OS_ATU.Item("TIPO_MEDIDOR"),
                                            dr_OS_ATU.Item("INSTAL"),
                                            dr_OS_ATU.Item("IDMEDIDOR"),
                                            LImagem)

                    Next
                End If

                ' The copied table goes in at index 0 and is renamed REL_OS_ARREC. Later code
                ' refers to it by that index.
                ds.Tables.Add(dt_OS_ATU)
                ds.Tables.Item(0).TableName = "REL_OS_ARREC"

                ' Only the load variant needs a second table. Adding it after the main one keeps
                ' the main table at index 0, where the emptiness check looks.
                If vNomeRPT = "rptOS_PRITAVEXCarga" Then

                    dt_OS_CARGA = New DataTable
                    dt_OS_CARGA.Columns.Add("CODEQUIPAMENTO", GetType(String))
                    dt_OS_CARGA.Columns.Add("EQUIPAMENTO", GetType(String))
                    dt_OS_CARGA.Columns.Add("CARGA", GetType(String))
                    dt_OS_CARGA.Columns.Add("UNID_ID", GetType(String))
                    dt_OS_CARGA.Columns.Add("GRUPO", GetType(String))
                    dt_OS_CARGA.Columns.Add("QTD", GetType(String))

                    sSQL = ""
                    ' Rows are filtered by the form's unit id and its group. The group is
                    ' upper-cased and single quotes are doubled, so a group typed as d'agua
                    ' becomes the literal 'D''AGUA'.
                    sSQL = "SELECT * FROM AUX_REL_OS_CARGA " _
                        & "WHERE UNID_ID = '" & ilngUnidId _
                        & "' AND GRUPO = '" & Replace(UCase(istrGrupo), "'", "''") & "'"

                    ' QUERY_NAME is reassigned before this second Consultar call, so the earlier
                    ' staging query is not reused.
                    objAtualizaBancoDados.QUERY_NAME = sSQL
                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' With no load rows the loop is skipped. The report still prints as long as
                    ' the main table has data.
                    If dt2.Rows.Count > 0 Then
                        For Each dr_OS_CARGA In dt2.Rows
                            dt_OS_CARGA.Rows.Add(dr_OS_CARGA.Item("CODEQUIPAMENTO"),
                                                  dr_OS_CARGA.Item("EQUIPAMENTO"),
                                                  dr_OS_CARGA.Item("CARGA"),
                                                  dr_OS_CARGA.Item("UNID_ID"),
                                                  dr_OS_CARGA.Item("GRUPO"),
                                                  dr_OS_CARGA.Item("QTD"))
                        Next
                    End If

                    ' The table placed at index 1 is the one returned by the query, and it is
                    ' renamed REL_OS_CARGA.
                    ds.Tables.Add(dt2)
                    ds.Tables.Item(1).TableName = "REL_OS_CARGA"
                End If

                ' Only the main table decides whether there is anything to print. For example, two
                ' staged OS rows with zero load rows still open the report, while zero OS rows
                ' stop it even if load rows exist.
                If ds.Tables.Item(0).Rows.Count = 0 Then ok = True

            ElseIf vNomeRPT = "rptcroquiOS" Then

                'TIPO_FASES
                dt_Tpo_Fases = New DataTable
                ' Each of the three lookup tables gets the same two-column ID/DESCRICAO layout,
                ' all typed as String.
                dt_Tpo_Fases.Columns.Add("ID", GetType(String))
                dt_Tpo_Fases.Columns.Add("DESCRICAO", GetType(String))

                'TIPO_MEDIDOR
                dt_Tpo_Medidor = New DataTable
                dt_Tpo_Medidor.Columns.Add("ID", GetType(String))
                dt_Tpo_Medidor.Columns.Add("DESCRICAO", GetType(String))

                'TIPO_GRANDEZA_MEDIDA
                dt_Tpo_Grandeza_Medida = New DataTable
                dt_Tpo_Grandeza_Medida.Columns.Add("ID", GetType(String))
                dt_Tpo_Grandeza_Medida.Columns.Add("DESCRICAO", GetType(String))

                'solserv
                dt_SolServ = New DataTable
                ' The column order must match the positional Rows.Add in the solserv loop below.
                ' Every column is typed as String, whatever the source type.
                dt_SolServ.Columns.Add("COD", GetType(String))
                dt_SolServ.Columns.Add("PROTOCOLO", GetType(String))
                dt_SolServ.Columns.Add("DATA_SOLI", GetType(String))
                dt_SolServ.Columns.Add("HORA_SOLI", GetType(String))
                dt_SolServ.Columns.Add("ZLC", GetType(String))
                dt_SolServ.Columns.Add("NOMESOL", GetType(String))
                dt_SolServ.Columns.Add("DOCSOL", GetType(String))
                dt_SolServ.Columns.Add("DDDTELSOL", GetType(String))
                dt_SolServ.Columns.Add("TELSOL", GetType(String))
                dt_SolServ.Columns.Add("DDDCELSOL", GetType(String))
                dt_SolServ.Columns.Add("CELSOL", GetType(String))
                dt_SolServ.Columns.Add("ITENSSERV", GetType(String))
                dt_SolServ.Columns.Add("DATASOLU", GetType(String))
                dt_SolServ.Columns.Add("HORASOLU", GetType(String))
                dt_SolServ.Columns.Add("PARCELAS", GetType(String))
                dt_SolServ.Columns.Add("PONTO_REFER", GetType(String))
                dt_SolServ.Columns.Add("ATENDENTE", GetType(String))
                dt_SolServ.Columns.Add("EXECUTADO", GetType(String))
                dt_SolServ.Columns.Add("DESCR_SERV", GetType(String))
                dt_SolServ.Columns.Add("PRIORIDADE", GetType(String))
                dt_SolServ.Columns.Add("SOLICIT_MEIO", GetType(String))
                dt_SolServ.Columns.Add("ZONA_SOLIC", GetType(String))
                dt_SolServ.Columns.Add("UNID_ID", GetType(String))
                dt_SolServ.Columns.Add("UNID", GetType(String))
                dt_SolServ.Columns.Add("SIT", GetType(String))
                dt_SolServ.Columns.Add("CPF", GetType(String))
                dt_SolServ.Columns.Add("COD_EXECUTOR", GetType(String))
                dt_SolServ.Columns.Add("PADRAO", GetType(String))

                ' A fresh DataSet is created for the sketch report, so no tables from the other
                ' branch can appear in it.
                ds = New DataSet

                'TIPO_FASES
                sSQL = ""
                ' The lookup queries have no WHERE clause, so each one loads its whole table on
                ' every print.
                sSQL = "SELECT * FROM TIPO_FASES"
                objAtualizaBancoDados.QUERY_NAME = sSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                ' An empty lookup table only skips its copy loop. It never sets ok, so it cannot
                ' stop the report on its own.
                If dt.Rows.Count > 0 Then
                    For Each dr_Tpo_Fases In dt.Rows
                        dt_Tpo_Fases.Rows.Add(dr_Tpo_Fases.Item("ID"),
                                               dr_Tpo_Fases.Item("DESCRICAO"))
                    Next
                End If

                'TIPO_MEDIDOR
                sSQL = ""
                sSQL = "SELECT * FROM TIPO_MEDIDOR"
                objAtualizaBancoDados.QUERY_NAME = sSQL
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt2.Rows.Count > 0 Then
                    For Each dr_Tpo_Medidor In dt2.Rows
                        dt_Tpo_Medidor.Rows.Add(dr_Tpo_Medidor.Item("ID"),
                                               dr_Tpo_Medidor.Item("DESCRICAO"))
                    Next
                End If

                'TIPO_GRANDEZA_MEDIDA
                sSQL = ""
                sSQL = "SELECT * FROM TIPO_GRANDEZA_MEDIDA"
                objAtualizaBancoDados.QUERY_NAME = sSQL
                dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt3.Rows.Count > 0 Then
                    For Each dr_Tpo_Grandeza_Medida In dt3.Rows
                        dt_Tpo_Grandeza_Medida.Rows.Add(dr_Tpo_Grandeza_Medida.Item("ID"),
                                               dr_Tpo_Grandeza_Medida.Item("DESCRICAO"))
                    Next
                End If

                'SOLICITAÇÕES DE SERVICOS
                sSQL = ""
                ' The service request is selected by the form's protocol in lstrProto, with single
                ' quotes doubled. For example, a protocol of 12'3 is sent as '12''3'.
                sSQL = "SELECT * FROM solserv " _
                    & "WHERE PROTOCOLO = '" & Replace(lstrProto, "'", "''") & "'"

                objAtualizaBancoDados.QUERY_NAME = sSQL
                dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                ' A protocol with several rows copies all of them, one per row, in the order the
                ' query returns them.
                If dt4.Rows.Count > 0 Then
                    For Each dr_SolServ In dt4.Rows
                        dt_SolServ.Rows.Add(dr_SolServ.Item("COD"),
                                              dr_SolServ.Item("PROTOCOLO"),
                                              dr_SolServ.Item("DATA_SOLI"),
                                              dr_SolServ.Item("HORA_SOLI"),
                                              dr_SolServ.Item("ZLC"),
                                              dr_SolServ.Item("NOMESOL"),
                                              dr_SolServ.Item("DOCSOL"),
                                              dr_SolServ.Item("DDDTELSOL"),
                                              dr_SolServ.Item("TELSOL"),
                                              dr_SolServ.Item("DDDCELSOL"),
                                              dr_SolServ.Item("CELSOL"),
                                              dr_SolServ.Item("ITENSSERV"),
                                              dr_SolServ.Item("DATASOLU"),
                                              dr_SolServ.Item("HORASOLU"),
                                              dr_SolServ.Item("PARCELAS"),
                                              dr_SolServ.Item("PONTO_REFER"),
                                              dr_SolServ.Item("ATENDENTE"),
                                              dr_SolServ.Item("EXECUTADO"),
                                              dr_SolServ.Item("DESCR_SERV"),
                                              dr_SolServ.Item("PRIORIDADE"),
                                              dr_SolServ.Item("SOLICIT_MEIO"),
                                              dr_SolServ.Item("ZONA_SOLIC"),
                                              dr_SolServ.Item("UNID_ID"),
                                              dr_SolServ.Item("UNID"),
                                              dr_SolServ.Item("SIT"),
                                              dr_SolServ.Item("CPF"),
                                              dr_SolServ.Item("COD_EXECUTOR"),
                                              dr_SolServ.Item("PADRAO"))
                    Next
                End If

                ' Tables are added in a fixed order and each rename uses the index of the table
                ' just added, giving 0 to 3. If the Add calls are reordered, the names will land
                ' on the wrong tables.
                ds.Tables.Add(dt)
                ds.Tables.Item(0).TableName = "REL_TIPO_FASES"

                ds.Tables.Add(dt2)
                ds.Tables.Item(1).TableName = "REL_TIPO_MEDIDOR"

                ds.Tables.Add(dt3)
                ds.Tables.Item(2).TableName = "REL_TIPO_GRANDEZA_MEDIDA"

                ds.Tables.Add(dt4)
                ds.Tables.Item(3).TableName = "REL_SOLSERV"

                ' For the sketch report, emptiness is judged only by the solserv table at index 3.
                ' A protocol with no matching request stops the print, while empty lookup tables
                ' do not.
                If ds.Tables.Item(3).Rows.Count = 0 Then ok = True
            End If

            ' The early exit happens before any concrete report is created, so the no-records case
            ' only shows the message.
            If ok Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' These are single-line If statements joined by colons. A name outside the three known
            ' reports leaves Rel as the plain ReportDocument created at the top.
            If vNomeRPT = "rptOS_PRITAVEX" Then : Rel = New rptOS_PRITAVEX
            ElseIf vNomeRPT = "rptOS_PRITAVEXCarga" Then : Rel = New rptOS_PRITAVEXCarga
            ElseIf vNomeRPT = "rptcroquiOS" Then : Rel = New rptcroquiOS
            End If

            ' The whole DataSet is attached in a single call, before any parameter values are set
            ' on the report.
            Rel.SetDataSource(ds)

            ' Only the two order-of-service reports receive the company header. The sketch report
            ' gets no parameters, and these eight values are read from form-level strings.
            If vNomeRPT <> "rptcroquiOS" Then

                ' Parameter names are passed as fixed strings, so each name here has to match a
                ' parameter defined in the report.
                Rel.SetParameterValue("nomeempresa", sNomeEmpresa)
                Rel.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                Rel.SetParameterValue("cepempresa", sCepEmpresa)
                Rel.SetParameterValue("ufempresa", sUFempresa)
                Rel.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                Rel.SetParameterValue("bairroempresa", sBairroEmpresa)
                Rel.SetParameterValue("foneempresa", sFoneEmpresa)
                Rel.SetParameterValue("websiteempresa", sWebEmpresa)

            End If

            ' The viewer form is used through its default instance. The report, zoom and caption
            ' are assigned before ShowDialog, which blocks until the user closes the viewer.
            frmViewRelatorios.rpt = Rel
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório Solicitação de Serviço"
            frmViewRelatorios.ShowDialog()
        Catch ex As Exception
            ' The error text is read from the Visual Basic Err object rather than from ex. The
            ' label Lprint is fixed text included in the message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Lprint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
