' Builds and shows a report of consumer units flagged for micro generation alongside the units
' linked to them, filtered by route or by zone, book and account. cmdImprimir_Click checks the
' filters, fills the company fields through sDadosEmpresa and then calls lPrint. lPrint assembles
' the SQL from the text boxes, runs it through repABD and binds the result and the company fields
' to a Crystal report shown in frmViewRelatorios. Key handlers limit zone, book and account to
' digits; leaving the route box clears those three, and leaving the account box clears the route.
Imports System.Data
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility.VB6

Public Class frmRelMicrogeracaoXVinculados
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    ''' <summary>
    ''' objABD carries the assembled SQL in QUERY_NAME into repABD.Consultar inside lPrint.
    ''' </summary>
    Dim objABD As New entidadeAtualizaBancoDados
    Dim repABD As New repositorioAtualizaBancoDados

    Dim objExecABD As New entidadeAtualizaBancoDados
    Dim repExecABD As New repositorioAtualizaBancoDados


    ''' <summary>
    ''' The logo bytes and company strings are only written by sDadosEmpresa in cmdImprimir_Click,
    ''' and lPrint reads the strings as report parameters, so lPrint must run after that call.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    Dim bValidacao As Boolean
    Dim sTratamentoErro(30) As String
    Dim sErroEnvio As Boolean

    Private Sub frmEmailEnvio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts the cursor in the route box, the first of the two filter choices.
            txtRota.Focus()


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmFaturaporEmail_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdfechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdfechar.Click
        Me.Close()
    End Sub

    Private Sub cmdImprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImprimir.Click
        ' Printing goes ahead when the route is filled or when zone, book and account are all
        ' filled; for example an empty route with zone 001, book 02 and an empty account is
        ' rejected.
        If txtRota.Text = "" And (txtZona.Text = "" Or txtLivro.Text = "" Or txtConta.Text = "") Then
            MessageBox.Show("A Rota ou Zona/Livro/Conta devem estar preenchidos! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Cursor = Cursors.WaitCursor

            ' Must run before lPrint, because lPrint passes these fields straight to the report
            ' parameters.
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            Cursor = Cursors.WaitCursor

            lPrint("rptMicrogeracao_x_Vinculado")
            ' Also restores the cursor after lPrint leaves early when the query returns no rows,
            ' since that exit skips lPrint's own reset.
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes before a value is placed inside a quoted SQL literal;
    ''' for example a'b becomes a''b and a\b becomes a\\b. The two replacements do not touch each
    ''' other's output, so their order does not change the result.
    ''' </summary>
    Private Function EscaparSql(ByVal sValor As String) As String
        Return Replace(Replace(sValor, "\", "\\"), "'", "''")
    End Function

    Private Sub lPrint(ByVal vNomeRPT As String)
        Try
            Dim rptDocument As New ReportDocument
            Dim dtTemp As DataTable
            Dim sTipoRelatorio As String
            Dim sSQL As String
            Dim dsREL As DataSet
            ' Only this report name builds anything; any other name falls through to the cursor
            ' reset.
            If vNomeRPT = "rptMicrogeracao_x_Vinculado" Then

                dsREL = New DataSet()

                sTipoRelatorio = "Relatório de Microgeração X Vinculados"

                ' TABELA DE MICRO GERAÇÃO
                sSQL = ""

                sSQL += " SELECT " & vbNewLine
                sSQL += "   `uc`.`rota`," & vbNewLine
                sSQL += "   `uc`.`zona`," & vbNewLine
                sSQL += "   `uc`.`livro`," & vbNewLine
                sSQL += "   `uc`.`conta`," & vbNewLine
                sSQL += "   `uc`.`nome`," & vbNewLine

                sSQL += "   `md`.`zona_d`," & vbNewLine
                sSQL += "   `md`.`livro_d`," & vbNewLine
                sSQL += "   `md`.`conta_d`," & vbNewLine
                sSQL += "   `md`.`nome_d`," & vbNewLine
                ' The linked value is aliased valor_d so it sits beside the other _d columns of
                ' the linked unit.
                sSQL += "   `md`.`valor` AS 'valor_d'," & vbNewLine

                sSQL += "   `e`.`logotipo`" & vbNewLine
                sSQL += " FROM `uc_faturamento` uc" & vbNewLine
                ' LEFT JOIN keeps micro generation units that have no linked row, with the md
                ' columns coming back null for them.
                sSQL += " LEFT JOIN `microgeracao_distribuida` md ON `md`.`zona` = `uc`.`zona` AND `md`.`livro` = `uc`.`livro` AND `md`.`conta` = `uc`.`conta`" & vbNewLine

                ' Joining on 1 = 1 attaches the company logo to every row; each unit row is
                ' repeated once per empresa row, and an empty empresa table returns no rows at
                ' all.
                sSQL += " INNER JOIN `empresa` e ON 1 = 1" & vbNewLine
                ' Only units with micro_geracao equal to 1 are listed; the text box filters below
                ' narrow this set further.
                sSQL += " WHERE `uc`.`micro_geracao` = 1" & vbNewLine

                ' Each non-empty box adds its own AND clause, so route and zone/book/account can
                ' combine if both happen to be filled; empty boxes add nothing.
                If Not txtRota.Text = "" Then
                    sSQL += " AND `uc`.`rota` = '" & EscaparSql(txtRota.Text) & "' " & vbNewLine
                End If

                If Not txtZona.Text = "" Then
                    sSQL += " AND `uc`.`zona`  = '" & EscaparSql(txtZona.Text) & "' " & vbNewLine
                End If

                If Not txtLivro.Text = "" Then
                    sSQL += " AND `uc`.`livro`  = '" & EscaparSql(txtLivro.Text) & "' " & vbNewLine
                End If

                If Not txtConta.Text = "" Then
                    sSQL += " AND `uc`.`conta`  = '" & EscaparSql(txtConta.Text) & "' " & vbNewLine
                End If

                ' Rows are sorted by route, zone, book and account, so the report sees them in
                ' that order.
                sSQL += "ORDER BY `uc`.`rota`, `uc`.`zona`, `uc`.`livro`, `uc`.`conta` ;" & vbNewLine

                objABD.QUERY_NAME = sSQL

                dtTemp = repABD.Consultar(objABD)

                dsREL.Tables.Add(dtTemp)

                dsREL.Tables(0).TableName = "REL_MICRO_X_VINC"

                ' With no rows the user is told and the routine returns before any report object
                ' is bound or the viewer opened.
                If dsREL.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rptDocument = New rptMicrogeracao_x_Vinculado

                ' The data source is set before the parameter values on the same document.
                rptDocument.SetDataSource(dsREL.Tables(0))

                ' Company values come from the form fields that sDadosEmpresa filled; if it left
                ' any empty, the report receives the empty value.
                rptDocument.SetParameterValue("nomeempresa", sNomeEmpresa)
                rptDocument.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rptDocument.SetParameterValue("cepempresa", sCepEmpresa)
                rptDocument.SetParameterValue("ufempresa", sUFempresa)
                rptDocument.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rptDocument.SetParameterValue("bairroempresa", sBairroEmpresa)
                rptDocument.SetParameterValue("foneempresa", sFoneEmpresa)
                rptDocument.SetParameterValue("websiteempresa", sWebEmpresa)
                rptDocument.SetParameterValue("TipoRelatorio", sTipoRelatorio)

                ' The viewer is the shared default instance of frmViewRelatorios, so each print
                ' replaces whatever report it last held.
                frmViewRelatorios.rpt = rptDocument
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório"
                frmViewRelatorios.Show()
                frmViewRelatorios.WindowState = FormWindowState.Maximized
                Cursor = Cursors.Default

            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            ' Any failure in building the query, fetching or binding ends up here and is shown
            ' with Err.Description.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEmailEnvio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyAscii is worked on as a number and written back to KeyChar afterwards, following the
        ' same pattern as the text box handlers.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' Enter is passed to TabEnter and Escape closes the form; if KeyAscii ends up 0 the
            ' key is marked handled so the character is discarded.
            Select Case KeyAscii
                Case 13 'enter
                    Call TabEnter(KeyAscii, eventArgs)
                Case 27
                    Me.Close()
            End Select

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' Keeps backspace (8) and the digits 0 to 9 (48 to 57); anything else becomes 0 and is
            ' swallowed, for example the letter a (97) is rejected.
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try

            With txtZona
                ' Applies the three-digit pattern "000" when leaving the box, so the text used in
                ' the zona filter follows that layout.
                .Text = Format(.Text, "000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try

            With txtLivro
                .SelectionStart = 0
                ' Selects the whole book so the next digits replace it rather than append to it.
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' Same digit-and-backspace rule as the zone box.
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try

            With txtLivro
                ' Book uses a two-digit pattern "00" instead of the zone's three.
                .Text = Format(.Text, "00")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try

            With txtConta
                .SelectionStart = 0
                ' Selects the whole account so typing replaces it.
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            ' Same digit-and-backspace rule as the zone and book boxes.
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try

            With txtConta
                ' Account uses a six-digit pattern "000000".
                .Text = Format(.Text, "000000")
                ' Leaving the account clears the route, so the zone/book/account filter is the one
                ' that takes effect.
                txtRota.Text = ""
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRota.Click
        Try
            ' Selecting on click as well as on Enter makes a click into an already focused box
            ' select the whole route again.
            txtRota.SelectionStart = 0
            txtRota.SelectionLength = Len(txtRota.Text)
        Catch er As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRota.Enter
        Try
            With Me.txtRota
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch er As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtRota_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRota.Leave
        Try
            ' Leaving the route clears zone, book and account, so the route alone filters; leaving
            ' zone or book does not clear the route, only leaving the account does.
            txtZona.Text = ""
            txtLivro.Text = ""
            txtConta.Text = ""
        Catch er As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
