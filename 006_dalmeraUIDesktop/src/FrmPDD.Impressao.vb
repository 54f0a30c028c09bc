' Prepares and shows the rptRelReservaPDD report. sCriaTabelaAuxiliar drops and recreates two work
' tables, AUX_RESERVA_PDD for detail rows and AUX_RESERVA_PDDTOT for per-class totals. lPrint
' later reads both back through the shared query objects, packs them into a DataSet and hands a
' report bound to it to the viewer form. The tables must exist and hold data before lPrint runs,
' and an empty detail table stops the report with a notice. Both methods show errors in a message
' box instead of raising them.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Partial Friend Class FrmPDD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the name rptRelReservaPDD produces output; any other name falls straight to Finally,
    ''' which only resets the cursor.
    ''' </summary>
    Private Sub lPrint(vNomeRPT As String)

        Dim objEntEmp As New entidadeEmpresa()
        Dim repositorioEmpresa As New repositorioEmpresa()
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Try

            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptRelReservaPDD" Then

                Dim dt As New DataTable

                dt.Columns.Add("CLASSE", GetType(String))
                dt.Columns.Add("ZONA", GetType(String))
                dt.Columns.Add("LIVRO", GetType(String))
                dt.Columns.Add("CONTA", GetType(String))
                dt.Columns.Add("NOME", GetType(String))
                dt.Columns.Add("VENCIMENTO", GetType(String))
                dt.Columns.Add("DIAS", GetType(String))
                dt.Columns.Add("TOLERANCIA", GetType(String))
                dt.Columns.Add("VALOR", GetType(String))

                Dim dtT As New DataTable

                dtT.Columns.Add("CLASSE", GetType(String))
                dtT.Columns.Add("TOTAL", GetType(String))
                dtT.Columns.Add("QTDE", GetType(String))


                Dim dS As New DataSet
                Dim sSQL = ""

                sSQL = "SELECT * FROM AUX_RESERVA_PDD"
                ' objAtualizaBancosDados is a query holder reused by the second query below;
                ' QUERY_NAME is overwritten, so each Consultar must run before the next
                ' assignment.
                objAtualizaBancosDados.QUERY_NAME = sSQL

                Dim dt2 As DataTable = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)
                If dt2.Rows.Count > 0 Then
                    For Each row As DataRow In dt2.Rows
                        dt.Rows.Add(row("CLASSE"), row("ZONA"), row("LIVRO"), row("CONTA"), row("NOME"), row("VENCIMENTO"), row("DIAS"), row("TOLERANCIA"), row("VALOR"))
                    Next
                End If

                sSQL = ""
                sSQL = "SELECT * FROM AUX_RESERVA_PDDTOT"
                objAtualizaBancosDados.QUERY_NAME = sSQL

                ' dt1 is not declared in this method, so the totals result stays held outside it
                ' after the call.
                dt1 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)
                If dt1.Rows.Count > 0 Then
                    For Each row As DataRow In dt1.Rows
                        dtT.Rows.Add(row("CLASSE"), row("VALOR"), row("QTDE"))
                    Next
                End If

                ' The tables returned by Consultar go into the DataSet and are renamed, so the
                ' report receives the details as REL_RESERVA_PDD at index 0 and the totals as
                ' REL_RESERVA_PDD_TOT at index 1.
                dS.Tables.Add(dt2)
                dS.Tables(0).TableName = "REL_RESERVA_PDD"

                dS.Tables.Add(dt1)
                dS.Tables(1).TableName = "REL_RESERVA_PDD_TOT"

                ' Only the detail table is checked, so details with no totals still open the
                ' report; Exit Sub here still runs the Finally block.
                If dS.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    rpt = New rptRelReservaPDD()
                    rpt.SetDataSource(dS)
                    ' The company header values come from variables not set in this method and are
                    ' passed as they stand, so they must be loaded before printing.
                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)
                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                End If

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório"
                ' ShowDialog blocks until the viewer closes, so lPrint returns only after the user
                ' dismisses the report.
                frmViewRelatorios.ShowDialog()

            End If

        Catch ex As Exception
            ' Err.Description carries the caught exception's message; the routine name is appended
            ' to locate the failure.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' lPrint reads both tables, so this must run first. Dropping before creating lets it run again
    ''' without a create failure, and each call discards earlier rows.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            objExecAtualizaBancosDados.QUERY_NAME = "drop table if exists AUX_RESERVA_PDD"
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

            Dim sSQL As String = ""

            sSQL = "create table AUX_RESERVA_PDD("
            sSQL += "CLASSE VARCHAR(50),"
            sSQL += "ZONA VARCHAR(10),"
            sSQL += "LIVRO  VARCHAR(10),"
            sSQL += "CONTA VARCHAR(15),"
            sSQL += "NOME VARCHAR(50),"
            sSQL += "VENCIMENTO VARCHAR(10),"
            sSQL += "DIAS VARCHAR(10),"
            sSQL += "TOLERANCIA VARCHAR(10),"
            ' decimal(14,2) allows 12 integer digits and 2 decimals, up to 999999999999.99.
            sSQL += "VALOR decimal(14,2))"
            objExecAtualizaBancosDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

            objExecAtualizaBancosDados.QUERY_NAME = "drop table if exists AUX_RESERVA_PDDTOT"
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

            sSQL = ""

            sSQL = "create table AUX_RESERVA_PDDTOT("
            sSQL += "CLASSE VARCHAR(50),"
            sSQL += "VALOR decimal(14,2),"
            sSQL += "QTDE VARCHAR(20))"
            objExecAtualizaBancosDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

        Catch ex As Exception
            ' One Try covers all four statements, so a failure skips the remaining ones, and the
            ' error is only shown, never passed to the caller.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

End Class
