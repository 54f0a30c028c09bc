' Builds two Crystal reports from per-workstation scratch tables. sCriaTabelaAuxiliar recreates
' three empty tables whose names end in the suffix from fSufixoEstacao. lPrint reads them back
' under the same suffix, puts the rows in a DataSet under the table names the report binds to,
' sets company and period parameters and shows the report modally in frmViewRelatorios. Both
' methods reuse the form's shared query objects, setting QUERY_NAME before each call. Errors in
' either method end in a message box and are not passed to the caller.
Imports System.Data.Odbc
Imports System.Net.Mail
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MetroFramework.Components
Imports MetroFramework
Imports MSFlexGridLib
Imports System.Drawing.Drawing2D


Partial Friend Class frmImpFat
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The suffix is rebuilt from the current computer name on every call, so all table names built
    ''' in one run share it. Names that differ only in replaced characters, such as "PC-1" and
    ''' "PC.1", both give PC_1.
    ''' </summary>
    Private Function fSufixoEstacao() As String
        Return System.Text.RegularExpressions.Regex.Replace(My.Computer.Name, "[^A-Za-z0-9_]", "_")
    End Function

    ''' <summary>
    ''' Recreates the three per-workstation work tables empty. Each is dropped first so its create
    ''' never meets an existing table. The suffix is the whole computer name with every character
    ''' other than a letter, digit or underscore turned into an underscore, so "ESTACAO-01" gives
    ''' AUX_SERVICOS_TAXADOSESTACAO_01. lPrint reads these tables back with the same suffix, so both
    ''' must change together.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        ' A failure at any step skips all later steps, so a table whose drop ran but whose create
        ' did not is left missing.
        Try
            ' The shared command object is reused: QUERY_NAME is overwritten before each Execute,
            ' so each statement must be set and run before the next one is built.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_SERVICOS_TAXADOS" & fSufixoEstacao() & ""
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

            Dim sQuery As String = ""
            ' All three columns are text, VALOR included.
            sQuery = "create table AUX_SERVICOS_TAXADOS" & fSufixoEstacao() & "("
            sQuery += "CODIGO VARCHAR(20),"
            sQuery += "DESCRICAO VARCHAR(50),"
            sQuery += "VALOR VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = sQuery
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_CONVENIOS_DIVERSOS" & fSufixoEstacao() & ""
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

            sQuery = ""
            sQuery = "create table AUX_CONVENIOS_DIVERSOS" & fSufixoEstacao() & "("
            sQuery += "CODIGO VARCHAR(20),"
            sQuery += "DESCRICAO VARCHAR(50),"
            ' MULTAECE exists only in this table, and lPrint's convênios branch is the reader that
            ' expects it.
            sQuery += "MULTAECE VARCHAR(20),"
            sQuery += "VALOR VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = sQuery
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_CONVENIOS_DIVERSOS_2" & fSufixoEstacao() & ""
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

            sQuery = ""
            sQuery = "create table AUX_CONVENIOS_DIVERSOS_2" & fSufixoEstacao() & "("
            sQuery += "CODIGO VARCHAR(20),"
            sQuery += "DESCRICAO VARCHAR(50),"
            sQuery += "VALOR VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = sQuery
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            ' Err.Description holds the text of the caught exception; the sub returns normally, so
            ' callers cannot tell that the tables were not built.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Rotinas Relatórios"

    ''' <summary>
    ''' Only the names rptRelServicosTaxados and rptRelConveniosDiversos are handled; any other
    ''' value shows nothing and just resets the cursor.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim oEmpresa As New entidadeEmpresa

        Dim repositorioEmpresas As New repositorioEmpresa
        Dim dImg As Object
        Try

            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            If vNomeRPT = "rptRelServicosTaxados" Then
                Dim dt3 As New DataTable
                dt3.Columns.Add("CODIGO", GetType(String))
                dt3.Columns.Add("DESCRICAO", GetType(String))
                dt3.Columns.Add("VALOR", GetType(String))
                Dim ds2 As New DataSet
                Dim sQuery As String

                sQuery = ""
                ' Reads the table under the same suffix sCriaTabelaAuxiliar created it with, so
                ' lPrint must run on the workstation that built it.
                sQuery = "SELECT * FROM AUX_SERVICOS_TAXADOS" & fSufixoEstacao() & ""
                objAtualizaBancoDados.QUERY_NAME = sQuery
                Dim dt1 As DataTable = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)

                If dt1.Rows.Count > 0 Then
                    For Each dRow As DataRow In dt1.Rows
                        dt3.Rows.Add(dRow.Item("CODIGO"), dRow.Item("DESCRICAO"), dRow.Item("VALOR"))
                    Next
                End If

                ' The queried table itself goes into the DataSet and is renamed, because Crystal
                ' matches DataSet tables to report tables by name.
                ds2.Tables.Add(dt1)
                ds2.Tables.Item(0).TableName = "REL_SERVICOS_TAXADOS"

                ' An empty table stops here with a notice; this exit skips the cursor reset
                ' further down.
                If ds2.Tables.Item(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                Else
                    rpt = New rptRelServicosTaxados
                    rpt.SetDataSource(ds2)

                    ' Company details come from form-level fields; each name must match a
                    ' parameter defined in the report, or the call throws and the catch below
                    ' reports it.
                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)
                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                    ' The period is taken as typed: start text "A" and end text "B" give
                    ' "Referente a A Até B".
                    rpt.SetParameterValue("referente", "Referente a " & Me.txtPeriodoIni.Text & " Até " & Me.txtPeriodoFin.Text)
                    rpt.SetParameterValue("Classes", strSubTitulo2)


                    ' ShowDialog blocks until the viewer is closed, so the cursor reset below runs
                    ' only afterwards.
                    frmViewRelatorios.rpt = rpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório"
                    frmViewRelatorios.ShowDialog()
                End If
            ElseIf vNomeRPT = "rptRelConveniosDiversos" Then
                Dim dt3 As New DataTable
                dt3.Columns.Add("CODIGO", GetType(String))
                dt3.Columns.Add("DESCRICAO", GetType(String))
                dt3.Columns.Add("MULTAECE", GetType(String))
                dt3.Columns.Add("VALOR", GetType(String))
                Dim dt4 As New DataTable
                dt4.Columns.Add("CODIGO", GetType(String))
                dt4.Columns.Add("DESCRICAO", GetType(String))
                dt4.Columns.Add("VALOR", GetType(String))
                Dim ds2 As New DataSet
                Dim sQuery As String

                sQuery = ""
                sQuery = "SELECT * FROM AUX_CONVENIOS_DIVERSOS" & fSufixoEstacao() & ""
                objAtualizaBancoDados.QUERY_NAME = sQuery
                Dim dt2 As DataTable = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)

                If dt2.Rows.Count > 0 Then
                    For Each dRow As DataRow In dt2.Rows
                        dt3.Rows.Add(dRow.Item("CODIGO"), dRow.Item("DESCRICAO"), dRow.Item("MULTAECE"), dRow.Item("VALOR"))
                    Next
                End If

                sQuery = ""
                sQuery = "SELECT * FROM AUX_CONVENIOS_DIVERSOS_2" & fSufixoEstacao() & ""
                objAtualizaBancoDados.QUERY_NAME = sQuery
                ' The second table is read into dt1 and becomes slot 1 of the DataSet.
                dt1 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)

                If dt1.Rows.Count > 0 Then
                    For Each dRow As DataRow In dt1.Rows
                        dt4.Rows.Add(dRow.Item("CODIGO"), dRow.Item("DESCRICAO"), dRow.Item("VALOR"))
                    Next
                End If


                ' Indices 0 and 1 follow the add order, so swapping the two Add calls would give
                ' each table the other's name.
                ds2.Tables.Add(dt2)
                ds2.Tables.Item(0).TableName = "REL_CONVENIOS_DIVERSOS"
                ds2.Tables.Add(dt1)
                ds2.Tables.Item(1).TableName = "REL_CONVENIOS_DIVERSOS_2"

                ' Only the first table decides emptiness: if AUX_CONVENIOS_DIVERSOS has rows the
                ' report opens even when the _2 table is empty, and the reverse shows the notice.
                If ds2.Tables.Item(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                Else
                    rpt = New rptRelConveniosDiversos
                    rpt.SetDataSource(ds2)

                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)
                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                    rpt.SetParameterValue("referente", "Referente a " & Me.txtPeriodoIni.Text & " Até " & Me.txtPeriodoFin.Text)
                    rpt.SetParameterValue("Classes", strSubTitulo2)


                    frmViewRelatorios.rpt = rpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório"
                    frmViewRelatorios.ShowDialog()
                End If
            End If

            ' Reached only by paths that did not exit early or throw.
            Me.Cursor = Cursors.Default

            Exit Sub

        Catch ex As Exception
            ' The exception is shown, not rethrown, and the cursor is left as it was.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

End Class
