' Checks database records against lookup tables. One function collects the distinct bank codes on
' NF rows matching a caller-supplied filter and returns those with no row in bancos as a
' semicolon-separated list. The other checks a code against codigos and, if it is in neither
' codigos nor temp_codigos, records it in temp_codigos with its invoice number, month-year and zlc
' values. Both build SQL text, set it on an entity's QUERY_NAME and pass that entity to a
' repository's Consultar or Execute. Errors are shown in a message box rather than raised.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Linq

Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Data
Imports System.Security
Imports System.Net.WebRequestMethods
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Numerics
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.ComTypes
Imports System.Web

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Imports dalmera.Util
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Partial Public Module moduleGlobal
    ''' <summary>
    ''' sFiltros is appended directly after "WHERE 1 = 1", so it must be empty or begin with a
    ''' condition such as " AND ...".
    ''' </summary>
    Private Function fVerificaBancosCadastrados(ByVal sFiltros As String) As String
        Dim oEntidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim oRepositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim oEntidadeAtualizaBancoDadosAux As New ENTIDADE.entidadeAtualizaBancoDados
        Dim oRepositorioAtualizaBancoDadosAux As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim sQuery As String
        Dim sRetorno As String

        Try

            sQuery = ""
            sQuery = "SELECT distinct nf.banarrec as banco FROM NF nf WHERE 1 = 1 " & sFiltros
            oEntidadeAtualizaBancoDadosAux.QUERY_NAME = sQuery
            Dim dtBancos As System.Data.DataTable = oRepositorioAtualizaBancoDados.Consultar(oEntidadeAtualizaBancoDadosAux)
            Dim dtBancosAux As System.Data.DataTable
            sRetorno = ""
            If dtBancos.Rows.Count > 0 Then
                For Each row As DataRow In dtBancos.Rows
                    ' sFiltros is reused to hold the current bank code, and a null code becomes 0,
                    ' which is then checked as the text "0".
                    sFiltros = Trim(IIf(IsDBNull(row("banco")), 0, row("banco")))

                    sQuery = ""
                    ' Doubling single quotes keeps a code containing an apostrophe inside the SQL
                    ' string literal.
                    sQuery = "SELECT * FROM bancos WHERE ban_id = '" & Replace(sFiltros, "'", "''") & "'"
                    oEntidadeAtualizaBancoDadosAux.QUERY_NAME = sQuery
                    dtBancosAux = oRepositorioAtualizaBancoDados.Consultar(oEntidadeAtualizaBancoDadosAux)
                    ' Each missing code is followed by a separator, e.g. missing 001 and 237 give
                    ' "001;237;".
                    If dtBancosAux.Rows.Count <= 0 Then sRetorno &= sFiltros & ";"
                Next
            End If
            ' Drops the trailing separator, so "001;237;" becomes "001;237"; an empty result stays
            ' empty.
            If sRetorno <> "" Then sRetorno = Mid(sRetorno, 1, Len(sRetorno) - 1)
            fVerificaBancosCadastrados = sRetorno

        Catch ex As Exception
            ' After an exception the function's result is never assigned, so the caller gets
            ' Nothing.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fVerificaBancosCadastrados" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function fVerificaItensServ(ByVal sCodigo As String, ByVal inumnf As Integer, ByVal sMesAno As String, ByVal sZLC As String) As String
        Dim oEntidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim oRepositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim oEntidadeAtualizaBancoDadosAux As New ENTIDADE.entidadeAtualizaBancoDados
        Dim oRepositorioAtualizaBancoDadosAux As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim sQuery As String

        Try

            sQuery = ""
            sQuery = "SELECT * FROM codigos WHERE num = '" & Replace(sCodigo, "'", "''") & "'"
            oEntidadeAtualizaBancoDadosAux.QUERY_NAME = sQuery
            Dim dtBancos As System.Data.DataTable = oRepositorioAtualizaBancoDados.Consultar(oEntidadeAtualizaBancoDadosAux)
            Dim dtBancosAux As System.Data.DataTable
            ' temp_codigos is consulted only for codes absent from codigos.
            If dtBancos.Rows.Count <= 0 Then
                sQuery = ""
                sQuery = "SELECT * FROM temp_codigos WHERE numcodigo = '" & Replace(sCodigo, "'", "''") & "'"
                oEntidadeAtualizaBancoDadosAux.QUERY_NAME = sQuery
                dtBancosAux = oRepositorioAtualizaBancoDados.Consultar(oEntidadeAtualizaBancoDadosAux)
                ' Checking temp_codigos first stops the same code from being inserted twice.
                If dtBancosAux.Rows.Count <= 0 Then
                    Dim sSQL As String = "insert into temp_codigos(numcodigo, numnf,MesAno, zlc)values('" & Replace(sCodigo, "'", "''") & "','" & inumnf & "','" & Replace(sMesAno, "'", "''") & "','" & Replace(sZLC, "'", "''") & "')"

                    oEntidadeAtualizaBancoDadosAux.QUERY_NAME = sSQL
                    oRepositorioAtualizaBancoDados.Execute(oEntidadeAtualizaBancoDadosAux)
                End If
            End If

        Catch ex As Exception
            ' Failures are shown to the user and not rethrown, so the caller carries on.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fVerificaItensServ" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Module
