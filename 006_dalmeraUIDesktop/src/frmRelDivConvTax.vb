' Lets the user list records from the CONVENIOS, TAXAS, PARCELAMENTO and multajuros tables over a
' range of months, either as a Crystal report or as a semicolon-separated text file. The filters
' chosen on screen all feed fRetornaSQL, which builds one SQL string from them: cmbTipo,
' cmbOpcoes, the two date pickers, the zona/livro/conta boxes, the group boxes and the routes
' checked in LVRota. Exporta and lPrint both run that string through the repository's Consultar.
' They then replace each row's item code and class code with descriptions from fRetornaNomeItem
' and fRetornaNomeClasse, which run one lookup query per value. Routes can narrow the query only
' after chkporrota is checked, because that is when BuscaRota fills LVRota. Exporta will not run
' while txtArquivo is blank, and cmdArquivo_Click is what fills it.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Public Class frmRelDivConvTax
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable
    ''' <summary>
    ''' Form-level query entity and repository that lPrint uses for the main report query.
    ''' BuscaRota, Exporta and the two lookup functions declare local variables with these same
    ''' names, which shadow the fields, so those methods never change the QUERY_NAME held here.
    ''' </summary>
    Dim objABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repExecABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Base export file name with no folder and no extension. NomeArquivo rebuilds it with a
    ''' timestamp, and cmdArquivo_Click joins it to the chosen folder.
    ''' </summary>
    Dim istrNmArq As String
    'Variáveis do cabeçalho 
    Dim LImagem As Byte()
    ''' <summary>
    ''' Company header fields. cmdGerar_Click passes them to sDadosEmpresa, and lPrint sends them to
    ''' the report as the nomeempresa through websiteempresa parameters; no other code in this form
    ''' touches them.
    ''' </summary>
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    Dim bValidacao As Boolean
    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub frmRelDivConvTax_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.cmbTipo.SelectedIndex = 0
            Me.cmbOpcoes.SelectedIndex = 0

        Catch ex As Exception
            ' Err.Description shows the exception just caught, because VB updates the Err object
            ' when a Catch block takes an exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmRelDivConvTax_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selecting the whole text on entry means the next digit typed replaces the zero-padded value
    ''' left by txtZona_Leave instead of extending it.
    ''' </summary>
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
    ''' <summary>
    ''' Lets through only backspace (code 8) and the digits 0 to 9 (codes 48 to 57). Any other key
    ''' has KeyAscii set to 0, is written back as Chr(0) and is marked Handled, so the TextBox drops
    ''' it. For example, typing 'a' (code 97) gives KeyAscii 0 and nothing appears.
    ''' txtLivro_KeyPress and txtConta_KeyPress use the same rule.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            ' Writing Chr(KeyAscii) back changes nothing for an accepted key. For a rejected one
            ' it turns the character into the null character, and Handled = True keeps it out of
            ' the box.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pads the zona to three digits on leaving, so '7' becomes '007' and '45' becomes '045'.
    ''' Longer input such as '1234' keeps all its digits, because a numeric format pads but does not
    ''' cut. BuscaRota and fRetornaSQL compare this padded text with the zona column as a string, so
    ''' '7' and '007' count as different values.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                .Text = VB6.Format(.Text, "000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same select-all on entry as txtZona_Enter, so typing replaces the padded livro.
    ''' </summary>
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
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
    ''' <summary>
    ''' Pads the livro to two digits, so '5' becomes '05'. The padded text is compared as a string
    ''' with the livro columns in BuscaRota and fRetornaSQL, and livro is also the middle part of
    ''' the ZLC shown on each row.
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            'CONSISTÊNCIA DO LIVRO
            With txtLivro
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same select-all on entry as the other two code boxes.
    ''' </summary>
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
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
    ''' <summary>
    ''' Pads the conta to six digits, so '123' becomes '000123' and a full six-digit entry stays as
    ''' it is. The result is what the conta equality filters receive.
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            'CONSISTÊNCIA DA CONTA
            With txtConta
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A CheckState of 1 is CheckState.Checked. Checking enables the route list and the 'all' box
    ''' and loads the route prefixes through BuscaRota. Unchecking disables both and calls Clear,
    ''' which removes every item. With no items left, nothing is checked, fRetornaSQL adds no route
    ''' condition and lPrint's filter line reads 'Todas as Rotas'.
    ''' </summary>
    Private Sub chkporrota_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkporrota.CheckStateChanged
        Try
            If chkporrota.CheckState = 1 Then
                LVRota.Enabled = True
                chktodas.Enabled = True

                ' BuscaRota appends items without emptying the list first. Because this is its
                ' only caller, the Clear in the unchecked branch is what stops a later re-check
                ' from listing every prefix twice.
                BuscaRota()
            Else
                LVRota.Enabled = False
                chktodas.Enabled = False
                LVRota.Clear()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkporrota_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling each backslash and then each
    ''' single quote. For example, O'B\C becomes O''B\\C. Doubling backslashes matters for SQL
    ''' dialects that treat a backslash inside a string literal as an escape character. Every value
    ''' typed on screen or read from LVRota goes through this before it is placed in a query.
    ''' </summary>
    Private Function fTrataAspas(ByVal sValor As String) As String
        Return Replace(Replace(sValor, "\", "\\"), "'", "''")
    End Function
    ''' <summary>
    ''' Fills LVRota with the distinct first four characters of uc_faturamento.rota for units that
    ''' match the current group, zona, livro and conta choices. Each list item's text is later put,
    ''' as it stands, into fRetornaSQL's IN list and compared there with mid(uc.rota,1,4). Because
    ''' the query objects here are local, the form-level objABD that lPrint uses is left alone.
    ''' </summary>
    Private Sub BuscaRota()
        Dim sqlRota As String
        Dim dt As DataTable
        Dim itmX As ListViewItem
        Dim objABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try
            sqlRota = ""
            sqlRota = sqlRota & "SELECT Distinct LEFT(F.rota,4) as rotagrupo, COUNT(*) qtde  "
            ' WHERE 1=1 lets each optional condition below start with AND, whichever of them end
            ' up being added.
            sqlRota = sqlRota & " FROM uc_faturamento F WHERE 1=1 "
            ' A group condition is added only when exactly one of the two group boxes is checked.
            ' With both or neither checked, every group is included. fRetornaSQL follows the same
            ' rule in each of its SELECT parts.
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                sqlRota = sqlRota & " AND f.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                sqlRota = sqlRota & " AND f.grupo  = 'B' "
            End If
            ' Each code box adds an equality condition only when its trimmed text is not empty.
            ' The value is escaped with fTrataAspas and compared as text.
            If Len(Trim(txtZona.Text)) > 0 Then
                sqlRota = sqlRota & "  AND f.zona = '" & fTrataAspas(txtZona.Text) & "' "
            End If
            If Len(Trim(txtLivro.Text)) > 0 Then
                sqlRota = sqlRota & "  AND f.livro = '" & fTrataAspas(txtLivro.Text) & "' "
            End If
            If Len(Trim(txtConta.Text)) > 0 Then
                sqlRota = sqlRota & "  AND f.conta = '" & fTrataAspas(txtConta.Text) & "' "
            End If
            ' Grouping on the alias gives one row per four-character prefix, sorted ascending. For
            ' example, rotas 010101, 010102 and 010201 produce the prefixes 0101 and 0102.
            sqlRota = sqlRota & " GROUP BY rotagrupo ORDER BY rotagrupo ASC"
            objABD.QUERY_NAME = sqlRota
            dt = repABD.Consultar(objABD)
            ' When no unit matches, the user is told there are no routes and both the list and the
            ' 'all' box are disabled, although chkporrota stays checked.
            If dt.Rows.Count <> 0 Then
                For Each dr As DataRow In dt.Rows
                    ' Rows whose prefix is null, meaning units with a null rota, are skipped, so
                    ' every list item holds a real prefix.
                    If IsDBNull(dr("rotagrupo")) = False Then
                        itmX = LVRota.Items.Add(IIf(IsDBNull(dr("rotagrupo")), "", dr("rotagrupo")))
                    End If
                Next
                LVRota.Enabled = True
                chktodas.Enabled = True
            Else
                MsgBox("Não há rotas a serem processadas!", MsgBoxStyle.OkOnly, "Fatwin")
                LVRota.Enabled = False
                chktodas.Enabled = False
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "BuscaRota" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets every route item's Checked state to match the 'all' box. Those Checked states are what
    ''' lPrint reads for its filter line and what fRetornaSQL reads for its IN list.
    ''' </summary>
    Private Sub chktodas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktodas.CheckedChanged
        Try
            Dim c As Short
            If chktodas.Checked = True Then
                For c = 0 To LVRota.Items.Count - 1
                    LVRota.Items(c).Checked = True
                Next
            ElseIf chktodas.Checked = False Then
                For c = 0 To LVRota.Items.Count - 1
                    LVRota.Items(c).Checked = False
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chktodas_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Generates a new timestamped base name in istrNmArq and puts a default .xlsx path in
    ''' txtArquivo under the application folder. The first assignment only gives txtArquivo a path
    ''' that contains a backslash; the reverse-and-cut steps below keep just the folder part of it.
    ''' </summary>
    Private Sub NomeArquivo()
        Try
            'GERAR NOME DO ARQUIVO
            txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt

            Dim Extensao As String = "xlsx"
            Dim Ret As String
            ' The ddMMyyyyHHmmss stamp is 14 digits (day, month, four-digit year, hour, minute,
            ' second). Names built in different seconds therefore differ, while two calls within
            ' the same second produce the same name.
            istrNmArq = "Exportação_Convênios_" & gstrEmpresa_Sigla & "_" & Format(Now, "ddMMyyyyHHmmss")
            ' Reversing the path lets InStr find its last backslash first. For 'C:\App\x.csv', the
            ' reversed text is 'vsc.x\ppA\:C' and InStr returns 6. Mid from 6 gives '\ppA\:C', and
            ' reversing that back gives 'C:\App\', to which the new name and '.xlsx' are added.
            ' The backslash concatenated above guarantees that InStr finds one.
            Ret = StrReverse(txtArquivo.Text)
            txtArquivo.Text = StrReverse(Mid(Ret, InStr(Ret, "\"))) & istrNmArq & "." & Extensao
            ' DoEvents handles pending window messages, so the form repaints with the new path
            ' before the caller goes on.
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "NomeArquivo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a folder and sets txtArquivo to that folder plus a fresh timestamped name with a
    ''' .CSV extension. Cancelling the dialog leaves txtArquivo as it was. NomeArquivo is called
    ''' here to refresh istrNmArq; the .xlsx path it writes into txtArquivo is replaced two
    ''' statements later.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArquivo.Click
        Try
            If fbdTsee.ShowDialog() <> DialogResult.OK Then Exit Sub
            'PREENCHER O TXTARQUIVO
            NomeArquivo()

            Dim s As String
            s = fbdTsee.SelectedPath & "\"
            txtArquivo.Text = s & istrNmArq & ".CSV"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdArquivo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdExporta_Click(sender As Object, e As EventArgs) Handles cmdExporta.Click
        Exporta()
    End Sub
    ''' <summary>
    ''' Runs the same query as the report and writes the result to the file named in txtArquivo as
    ''' semicolon-separated text: one header line of column names, then one line per row. Every
    ''' field is followed by ';', so each line ends with a semicolon. The class column and the item
    ''' column are replaced by their descriptions, which can cost up to two extra queries per row.
    ''' </summary>
    Private Sub Exporta()
        Dim objABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtTsee As DataTable
        Dim arqtxt As Short
        Try
            ' With a blank path nothing is queried; the user is asked for a folder and focus moves
            ' to cmdArquivo.
            If Trim(txtArquivo.Text) <> "" Then

                lblInfo.Text = " Buscando as faturas, aguarde..."
                lblInfo.Refresh()

                Me.Cursor = Cursors.WaitCursor
                ' fRetornaSQL overwrites its parameter before building anything, so the Nothing
                ' passed here has no effect on the query.
                objABD.QUERY_NAME = fRetornaSQL(Nothing)
                dtTsee = repABD.Consultar(objABD)
                If dtTsee.Rows.Count > 0 Then
                    Dim ls As String
                    Dim letra2 As Integer
                    'Abertura do arquivo
                    arqtxt = FreeFile()
                    FileOpen(arqtxt, txtArquivo.Text, OpenMode.Output)
                    'Insere primeira linha
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dtTsee.Rows.Count, "")

                    ls = ""
                    If dtTsee.Columns.Count > 0 Then
                        For Each dc As DataColumn In dtTsee.Columns
                            ' Column names come from the aliases of the first SELECT in the query,
                            ' so the header begins
                            ' 'ZLC;nome;clas;rota;TIPO_LIGACAO;ITENS_FATURADOS;VALOR;sit;'.
                            ls = ls & IIf(IsDBNull(dc.ColumnName), "", dc.ColumnName) & ";"
                        Next
                        PrintLine(arqtxt, ls)

                        ' For example, a row for zona 001, livro 02 and conta 000123 starts with
                        ' '001.02.000123;', because ZLC is CONCAT(zona,'.',livro,'.',conta).
                        For Each dr As DataRow In dtTsee.Rows
                            ls = ""
                            ' letra2 is the position of the current column. The position, not the
                            ' column's name, decides which values get translated.
                            letra2 = 0
                            For Each dc As DataColumn In dtTsee.Columns
                                ' Position 5 is ITENS_FATURADOS and position 2 is clas in every
                                ' SELECT that fRetornaSQL builds, including the reordered
                                ' multajuros parts of cmbTipo index 5. The If operator is used for
                                ' these two because, unlike IIf, it evaluates only the branch it
                                ' picks, so the lookup functions never receive DBNull.
                                If letra2 = 5 Then
                                    ls = ls & If(IsDBNull(dr(letra2)), "", fRetornaNomeItem(dr(letra2))) & ";"
                                ElseIf letra2 = 2 Then
                                    ls = ls & If(IsDBNull(dr(letra2)), "", fRetornaNomeClasse(dr(letra2))) & ";"
                                Else
                                    ' IIf evaluates both of its branches, which does no harm here
                                    ' because neither branch calls a function.
                                    ls = ls & IIf(IsDBNull(dr(letra2)), "", dr(letra2)) & ";"
                                End If
                                letra2 = letra2 + 1
                            Next
                            ' Grava linha
                            PrintLine(arqtxt, ls)

                            ' Progress moves on only after the row's line has been written.
                            BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")
                        Next
                        ' Closing the file number flushes the written lines to disk and releases
                        ' the file.
                        FileClose(arqtxt)
                    End If

                Else
                    ' With no rows, FileOpen is never reached, so no file is created or emptied.
                    Me.Cursor = Cursors.Default
                    MsgBox("Não há registros para o relatório escolhido!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Exit Sub
                End If
                Me.Cursor = Cursors.Default
                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
            Else
                MsgBox("Informe o caminho onde será guardado o arquivo de exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")
                ' Focus moves to the folder button so the user can choose where the file goes.
                cmdArquivo.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "Exporta" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the company header fields and then prints the convênios, taxas and diversos report.
    ''' The wait cursor stays on while lPrint runs, and it is reset to the default once lPrint
    ''' returns, including after lPrint's early exit when there are no rows.
    ''' </summary>
    Private Sub cmdGerar_Click(sender As Object, e As EventArgs) Handles cmdGerar.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The company header fields are handed to sDadosEmpresa before lPrint runs, because
            ' lPrint passes those same fields to the report as parameters.
            sDadosEmpresa(Me.LImagem, _
                         Me.sNomeEmpresa, _
                         Me.sEnderecoEmpresa, _
                         Me.sCepEmpresa, _
                         Me.sCidadeEmpresa, _
                         Me.sUFempresa, _
                         Me.sBairroEmpresa, _
                         Me.sFoneEmpresa, _
                         Me.sWebEmpresa, _
                         "", _
                         "")


            Me.Cursor = Cursors.WaitCursor
            lPrint("rptConveniosTaxasDiversos")
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the detailed report in these steps: it takes the company logo, turns the screen
    ''' choices into a readable filter line, and runs fRetornaSQL's query. It then copies every row
    ''' into a typed DataTable with formatted values and descriptions, binds that table to
    ''' rptConveniosTaxasDiversos and shows it in frmViewRelatorios. Only the name
    ''' 'rptConveniosTaxasDiversos' produces a report; any other name just resets the cursor.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Try
            Dim Report As New ReportDocument


            Dim rel_Empresa As New dalmera.ENTIDADE.entidadeEmpresa
            Dim empresaRepositorio As New dalmera.BLL.Repositorio.repositorioEmpresa
            Dim ListadeEmpresa As Object
            Dim logoBinary() As Byte
            Dim ListadeEmpresaNecessaria As dalmera.ENTIDADE.entidadeEmpresa


            '   Chamada de cabecalho
            ListadeEmpresa = empresaRepositorio.Select(rel_Empresa)
            ' ListadeEmpresa is typed Object, so Count and the enumeration are late-bound. The
            ' loop keeps the LOGOTIPO of the last company returned. When no company is returned,
            ' logoBinary stays Nothing and no row carries a logo.
            If ListadeEmpresa.Count <> 0 Then
                For Each logotipo In CType(ListadeEmpresa, System.Collections.IEnumerable)
                    ListadeEmpresaNecessaria = logotipo
                    logoBinary = ListadeEmpresaNecessaria.LOGOTIPO
                Next
            End If

            Dim strsql As String
            Dim MESANOINI As String
            Dim MESANOFIM As String

            MESANOINI = Format(dtpIni.Value, "yyyyMM")
            MESANOFIM = Format(dtpFim.Value, "yyyyMM")

            Dim ftipos As String = ""
            ' Turns the cmbTipo index into the text shown in the filter line. The same index picks
            ' the SQL branch in fRetornaSQL: 0 for all six sources, and 1 to 5 for one source
            ' each. SelectedIndex is compared with string literals, which VB converts to numbers
            ' before comparing.
            If cmbTipo.SelectedIndex = "0" Then
                ftipos = "Todas as Opções"
            ElseIf cmbTipo.SelectedIndex = "1" Then
                ftipos = "Convênios"
            ElseIf cmbTipo.SelectedIndex = "2" Then
                ftipos = "Diversos"
            ElseIf cmbTipo.SelectedIndex = "3" Then
                ftipos = "Taxas"
            ElseIf cmbTipo.SelectedIndex = "4" Then
                ftipos = "Parcelamento"
            ElseIf cmbTipo.SelectedIndex = "5" Then
                ftipos = "Multa e Juros"
            End If
            Dim fopcao As String = ""
            ' Turns the cmbOpcoes index into the 'Cadastros' text. In fRetornaSQL, index 0 adds no
            ' condition, and indexes 1 to 4 each keep rows where one particular user column is
            ' filled.
            If cmbOpcoes.SelectedIndex = "0" Then
                fopcao = "Todos os Cadastros"
            ElseIf cmbOpcoes.SelectedIndex = "1" Then
                fopcao = "Cadastro"
            ElseIf cmbOpcoes.SelectedIndex = "2" Then
                fopcao = "Alteração"
            ElseIf cmbOpcoes.SelectedIndex = "3" Then
                fopcao = "Removido"
            ElseIf cmbOpcoes.SelectedIndex = "4" Then
                fopcao = "Cancelado"
            End If

            Dim fGrupo As String = ""
            Dim fRota As String = ""

            'Rotina para pegar as rotas
            Dim strTeste As String
            Dim straux As String
            Dim bteste As Boolean
            Dim itmX As ListViewItem
            Dim c As Integer

            'Rotina para pegar o grupo
            fGrupo = ""
            ' Appends 'A,' and/or 'B,' and then trims the last comma, so the result is 'A', 'B' or
            ' 'A,B' (for example, 'A,B,' becomes 'A,B'). With neither box checked it stays empty.
            ' The SQL treats neither and both the same way, with no group condition.
            If chk_grupoa.Checked = True Then
                fGrupo = fGrupo & "A,"
            End If
            If chk_grupob.Checked = True Then
                fGrupo = fGrupo & "B,"
            End If
            If fGrupo <> "" Then
                fGrupo = Mid(fGrupo, 1, Len(fGrupo) - 1)
            End If

            'Rotina para pegar rota
            fRota = ""
            ' Joins the checked route texts with commas. For example, checked items 0101 and 0102
            ' give '0101,0102'. With none checked, the line reads 'Todas as Rotas', which matches
            ' the SQL adding no route condition.
            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    fRota = fRota & LVRota.Items(c).Text & ","
                End If
            Next

            If fRota <> "" Then
                fRota = Mid(fRota, 1, Len(fRota) - 1)
            Else
                fRota = "Todas as Rotas"
            End If

            Dim fFiltros As String = ""
            ' Builds one line of the form 'Período: <start> Até: <end> - Opções: Taxas -
            ' Cadastros: Cadastro - Grupos: A - Rotas: 0101,0102' for the report's Filtros
            ' parameter. The dates are shown as day/month/year, but the query compares only their
            ' year and month.
            fFiltros = "Período: " & Format(dtpIni.Value, "dd/MM/yyyy") & " Até: " & _
                                    Format(dtpFim.Value, "dd/MM/yyyy")
            fFiltros = fFiltros & " - Opções: " & ftipos
            fFiltros = fFiltros & " - Cadastros: " & fopcao
            fFiltros = fFiltros & " - Grupos: " & fGrupo
            fFiltros = fFiltros & " - Rotas: " & fRota


            If vNomeRPT = "rptConveniosTaxasDiversos" Then
                'RELATORIO ANALÍTICO
                Dim dtRPTConveniosTaxasDiversos As New DataTable

                ' Rows.Add below fills these columns by position, so this order and that call's
                ' argument order must stay the same. Every column is text except IMAGEM, which
                ' carries the logo bytes on every row.
                dtRPTConveniosTaxasDiversos.Columns.Add("MESANO", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("ZLC", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("NOME", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("ROTA", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("TIPO_LIGACAO", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("ITENS_FATURADOS", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("VALOR", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("DATA_INICIO", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("DATA_FIM", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("FORMA_CADASTRO", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("IMAGEM", GetType(Byte()))
                dtRPTConveniosTaxasDiversos.Columns.Add("PARCELA", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("VALOR_MULTA", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("VALOR_JUROS", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("VALOR_CORRECAO", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("DIASATRASO", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("CLASSE", GetType(System.String))
                dtRPTConveniosTaxasDiversos.Columns.Add("SITUACAO", GetType(System.String))

                Dim dsRelParcelamentoResumo As New DataSet

                Dim T As String
                Dim vtitulo As String
                vtitulo = "Relatório Convênio, Diversos, Taxas, Parcelamento , Multa e Juros. "
                Dim dados As DataTable

                ' Uses the form-level objABD and repABD fields. strTeste is passed here but
                ' ignored, because fRetornaSQL clears its parameter before building the query.
                objABD.QUERY_NAME = fRetornaSQL(strTeste)
                dados = repABD.Consultar(objABD)
                If dados.Rows.Count > 0 Then
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dados.Rows.Count, "")

                    For Each dr As DataRow In dados.Rows
                        ' DataRow looks up column names without regard to case, so 'VALOR_multa',
                        ' 'CLAS' and 'SIT' find the SQL aliases VALOR_multa, clas and sit. The
                        ' 'Standard' format writes two decimals with thousands grouping in the
                        ' current culture; for example, 1234.5 becomes 1.234,50 under a Brazilian
                        ' culture. LCase turns 'Automático' into 'automático'. The item code and
                        ' the class code are replaced by their descriptions.
                        dtRPTConveniosTaxasDiversos.Rows.Add(dr("MESANO"),
                                                             dr("ZLC"),
                                                             dr("NOME"),
                                                             dr("ROTA"),
                                                             dr("TIPO_LIGACAO"),
                                                             fRetornaNomeItem(CStr(dr("ITENS_FATURADOS"))),
                                                             Format(dr("VALOR"), "Standard"),
                                                             Format(dr("DATA_INICIO"), "dd/MM/yyyy"),
                                                             Format(dr("DATA_FIM"), "dd/MM/yyyy"),
                                                             LCase(dr("FORMA_CADASTRO")),
                                                             logoBinary,
                                                             dr("PARCELA"),
                                                             dr("VALOR_multa"),
                                                             dr("VALOR_juros"),
                                                             dr("VALOR_correcao"),
                                                             dr("DiasAtraso"),
                                                             fRetornaNomeClasse(CStr(dr("CLAS"))),
                                                             dr("SIT"))
                        BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")
                    Next
                End If


                ' Once added to the DataSet, the table is renamed REL_CONVENIOSTAXASDIVERSOS, and
                ' the report is then bound to that same table.
                dsRelParcelamentoResumo.Tables.Add(dtRPTConveniosTaxasDiversos)
                dsRelParcelamentoResumo.Tables(0).TableName = "REL_CONVENIOSTAXASDIVERSOS"

                ' With no rows, the user gets a message and the method returns here with the wait
                ' cursor still set. cmdGerar_Click resets it after lPrint returns.
                If dsRelParcelamentoResumo.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The typed report class replaces the empty ReportDocument created at the top, and
                ' SetDataSource binds the rows built above to it.
                Report = New rptConveniosTaxasDiversos

                Report.SetDataSource(dsRelParcelamentoResumo.Tables(0))
                '   Passagem de Parametros
                Report.SetParameterValue("nomeempresa", sNomeEmpresa)
                ' Parameters are set by name, so each name used here must exist in the report
                ' definition. An unknown name makes SetParameterValue throw, and the Catch below
                ' reports it.
                Report.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                Report.SetParameterValue("cepempresa", sCepEmpresa)
                Report.SetParameterValue("ufempresa", sUFempresa)
                Report.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                Report.SetParameterValue("bairroempresa", sBairroEmpresa)
                Report.SetParameterValue("foneempresa", sFoneEmpresa)
                Report.SetParameterValue("websiteempresa", sWebEmpresa)
                Report.SetParameterValue("TipoRelatorio", vtitulo)
                Report.SetParameterValue("Filtros", fFiltros)

                ' frmViewRelatorios is used through its default instance. It receives the report
                ' and a 100 percent zoom and is shown modelessly, so this form stays usable while
                ' the viewer is open.
                frmViewRelatorios.rpt = Report

                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório"
                frmViewRelatorios.Show()
                Me.Cursor = Cursors.Default

            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the description of an item code from codigos, matched on num. 'MULTA' and 'JUROS',
    ''' the literal item values that the multajuros SELECTs produce, are returned unchanged without
    ''' a query. When several rows match, the last one read wins, and no match gives ''. On any
    ''' error the function shows a message and returns Nothing; in Exporta's concatenation, Nothing
    ''' is written as an empty string.
    ''' </summary>
    Private Function fRetornaNomeItem(ByVal sCodigo As String) As String
        Dim RetornaNomeItem As String
        Dim sNaoPesq As String
        Dim sqlteste As String
        Dim dtTeste As DataTable
        Dim objABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try

            sNaoPesq = ""
            If sCodigo <> "MULTA" And sCodigo <> "JUROS" Then
                sqlteste = "select descri from codigos where num ='" & fTrataAspas(sCodigo) & "'"
                objABD.QUERY_NAME = sqlteste
                dtTeste = repABD.Consultar(objABD)
                RetornaNomeItem = ""
                If dtTeste.Rows.Count <> 0 Then
                    For Each dr As DataRow In dtTeste.Rows
                        ' A null description gives ''. Any other description is passed through
                        ' RemoverCaracterRelatorios before it is returned.
                        RetornaNomeItem = If(IsDBNull(dr("descri")), "", RemoverCaracterRelatorios(dr("descri"), True))
                    Next
                End If
            Else
                RetornaNomeItem = sCodigo
            End If

            fRetornaNomeItem = RetornaNomeItem
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the description of a class code from classe, matched on codigo. Unlike
    ''' fRetornaNomeItem, no code is exempt from the query. Both Exporta and lPrint call it once per
    ''' row for the clas column. The last matching row wins, no match gives '', and an error shows a
    ''' message and returns Nothing.
    ''' </summary>
    Private Function fRetornaNomeClasse(ByVal sCodigo As String) As String
        Dim RetornaNomeClasse As String
        Dim sNaoPesq As String
        Dim sqlteste As String
        Dim dtTeste As DataTable
        Dim objABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try
            sNaoPesq = ""

            ' The code is escaped with fTrataAspas before it goes between the quotes, so a quote
            ' inside it cannot end the literal early. For example, a class code 1 produces select
            ' descricao from classe where codigo ='1'.
            sqlteste = "select descricao from classe where codigo ='" & fTrataAspas(sCodigo) & "'"
            objABD.QUERY_NAME = sqlteste
            dtTeste = repABD.Consultar(objABD)
            RetornaNomeClasse = ""
            If dtTeste.Rows.Count <> 0 Then
                For Each dr As DataRow In dtTeste.Rows
                    RetornaNomeClasse = If(IsDBNull(dr("descricao")), "", RemoverCaracterRelatorios(dr("descricao"), True))
                Next
            End If

            fRetornaNomeClasse = RetornaNomeClasse
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "fRetornaNomeClasse" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds the query for both the report and the export from the form's controls. The argument
    ''' is thrown away because the parameter is cleared before anything is built. Every SELECT part
    ''' returns the same seventeen columns, so the parts can be combined with UNION ALL. Where a
    ''' source table has no multa, juros, correção, parcela or atraso value, the part selects a
    ''' literal '0' or '' in that position instead.
    ''' </summary>
    Private Function fRetornaSQL(ByVal lstrsql As String) As String

        Dim vData_ini As String = ""
        Dim dtBackup As DataTable
        Dim rows As Integer
        Dim MESANOINI As String
        Dim MESANOFIM As String

        ' The month bounds are six-character yyyyMM text. Because the width is fixed, comparing
        ' them as strings with the CONCAT(MID()) values below puts months in the right order, so
        ' for example '202312' < '202401'.
        MESANOINI = Format(dtpIni.Value, "yyyyMM")
        MESANOFIM = Format(dtpFim.Value, "yyyyMM")

        'NÃO PASSA PARA FRENTE
        lstrsql = ""
        Dim strTeste As String
        Dim i As Integer
        Dim c As Integer
        ' Index 0 joins six parts with UNION ALL: CONVENIOS with code prefix 9030, CONVENIOS with
        ' 9070 or 9080, TAXAS with 9040 or 9050, PARCELAMENTO, and multajuros twice (once as MULTA
        ' and once as JUROS). Indexes 1 to 5 build these parts on their own: 1 the 9030 part, 2
        ' the 9070/9080 part, 3 TAXAS, 4 PARCELAMENTO, and 5 both multajuros parts.
        If Me.cmbTipo.SelectedIndex = "0" Then
            'CONVÊNIO CHA 
            lstrsql = lstrsql & " Select "
            ' ZLC joins zona, livro and conta with dots; for example, 001, 02 and 000123 give
            ' '001.02.000123'. It is also the first sort key of the final ORDER BY.
            lstrsql = lstrsql & " CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & " co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & " uc.rota,  "
            lstrsql = lstrsql & " uc.fase AS TIPO_LIGACAO, "
            lstrsql = lstrsql & " conv.convenio AS ITENS_FATURADOS, "
            lstrsql = lstrsql & " conv.valor as VALOR, "
            ' Maps the stored situation to a display word, comparing in upper case so the stored
            ' letter case does not matter. 'PAGO' shows as 'Faturado', and 'NOVO' or null shows as
            ' 'Em Aberto'. Any other stored value matches no WHEN and, with no ELSE, produces a
            ' null sit.
            lstrsql = lstrsql & " CASE WHEN UCASE(conv.sit) = 'CANCELADO' THEN 'Cancelado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'ALTERADO' THEN 'Alterado'  "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'PAGO' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'NOVO' THEN 'Em Aberto' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'REMOVIDO' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'EXCLUIDO' THEN 'Excluido' "
            lstrsql = lstrsql & " WHEN conv.sit IS NULL THEN 'Em Aberto' END AS sit, "
            ' A blank or null usuario_cadastro shows as 'Automático'; otherwise the column shows
            ' the user name stored there.
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL  THEN 'Automático' ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            lstrsql = lstrsql & " conv.ref as MESANO, "
            lstrsql = lstrsql & " conv.dt_ini as DATA_INICIO, "
            lstrsql = lstrsql & " Conv.dt_FIM as DATA_FIM, "
            ' Convênios have no parcela, multa, juros, correção or atraso values, so literals fill
            ' those positions. UNION ALL lines columns up by position, so these must stay in the
            ' same order as in every other part.
            lstrsql = lstrsql & " '' as parcela,"
            lstrsql = lstrsql & "'0' as VALOR_multa, "
            lstrsql = lstrsql & "'0' as VALOR_juros, "
            lstrsql = lstrsql & "'0' as VALOR_correcao, "
            lstrsql = lstrsql & " '' as DiasAtraso "
            'CONVENIOS
            lstrsql = lstrsql & " FROM CONVENIOS CONV INNER JOIN uc_faturamento uc ON(conv.zona = uc.zona  "
            ' Rows are joined to uc_faturamento on zona, livro, conta and consumer id, and on
            ' unid_id against uc.id, and then to consum where consreg equals cons_id. These are
            ' INNER joins, so a record with no matching unit or consumer is left out.
            lstrsql = lstrsql & " AND conv.livro = uc.livro "
            lstrsql = lstrsql & " AND conv.conta = uc.conta  "
            lstrsql = lstrsql & " AND conv.cons_id = uc.cons_id "
            lstrsql = lstrsql & " AND conv.unid_id = uc.id )"
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg ) "
            ' The first four characters of the trimmed code decide which convênios belong to this
            ' part: 9030 here, and 9070 or 9080 in the second part.
            lstrsql = lstrsql & " WHERE 1 =1 AND LEFT(TRIM(convenio), 4) IN ('9030')  "
            ' The record's whole interval must fall inside the chosen months. MID(...,1,4) and
            ' MID(...,6,2) take characters 1–4 and 6–7, which are the year and month when dates
            ' are stored as YYYY-MM-DD. The start month must be on or after MESANOINI and the end
            ' month on or before MESANOFIM, so a record that began before the period is left out
            ' even if it is still running.
            lstrsql = lstrsql & " AND (CONCAT(MID(dt_ini,1,4), MID(dt_ini,6,2)) >= '" & MESANOINI & "' " & _
                " And CONCAT(MID(dt_fim,1,4), MID(dt_fim,6,2)) <= '" & MESANOFIM & "') "

            ' Registration-user filter, where a column counts as empty when it is '' or null.
            ' Option 1 keeps rows where only USUARIO_CADASTRO is filled, option 2 only
            ' USUARIO_ALTERACAO, option 3 only USUARIO_REMOVIDO and option 4 only
            ' USUARIO_CANCELADO. Option 0 adds nothing. A row with two or more of these columns
            ' filled matches none of options 1 to 4.
            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            ' Equality filters on the source table's own zona, livro and conta, added only when a
            ' box is not empty. Each value is escaped with fTrataAspas and compared as text.
            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            ' Route condition. strTeste starts as Nothing, which concatenates as an empty string.
            ' With items 0101 and 0102 checked, it becomes '    AND mid(uc.rota,1,4) IN (
            ' '0101','0102',', then Left(...,Len-1) drops the last comma and ') ' is added. With
            ' nothing checked, i stays 0 and strTeste becomes a single space, so no condition is
            ' added.
            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                ' Same exactly-one-checked rule as BuscaRota: with both or neither group box
                ' checked, no group condition is added.
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

            ' UNION ALL keeps every row from each part without removing duplicates. This is what
            ' lets a multajuros record appear once as MULTA and once as JUROS.
            lstrsql = lstrsql & " UNION ALL "


            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & "CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & "co.nome, "
            lstrsql = lstrsql & "uc.clas, "
            lstrsql = lstrsql & "uc.rota, "
            lstrsql = lstrsql & "uc.fase AS TIPO_LIGACAO, "
            lstrsql = lstrsql & "conv.convenio AS ITENS_FATURADOS, "
            lstrsql = lstrsql & "conv.valor as VALOR, "
            lstrsql = lstrsql & " CASE WHEN UCASE(conv.sit) = 'CANCELADO' THEN 'Cancelado' "
            lstrsql = lstrsql & "WHEN UCASE(conv.sit) = 'ALTERADO' THEN 'Alterado'  "
            lstrsql = lstrsql & "WHEN UCASE(conv.sit) = 'PAGO' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'NOVO' THEN 'Em Aberto' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'REMOVIDO' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'EXCLUIDO' THEN 'Excluido' "
            lstrsql = lstrsql & " WHEN conv.sit IS NULL THEN 'Em Aberto' END AS sit, "
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL  THEN 'Automático' "
            lstrsql = lstrsql & "ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            lstrsql = lstrsql & "conv.ref as MESANO, "
            lstrsql = lstrsql & "conv.dt_ini as DATA_INICIO, "
            lstrsql = lstrsql & "Conv.dt_FIM as DATA_FIM, "
            lstrsql = lstrsql & "'' as parcela, "
            lstrsql = lstrsql & "'0' as VALOR_multa, "
            lstrsql = lstrsql & "'0' as VALOR_juros, "
            lstrsql = lstrsql & "'0' as VALOR_correcao, "
            lstrsql = lstrsql & "'' as DiasAtraso "
            lstrsql = lstrsql & " FROM CONVENIOS CONV INNER JOIN uc_faturamento uc ON(conv.zona = uc.zona  "
            lstrsql = lstrsql & " AND conv.livro = uc.livro "
            lstrsql = lstrsql & " AND conv.conta = uc.conta  "
            lstrsql = lstrsql & " AND conv.cons_id = uc.cons_id "
            lstrsql = lstrsql & " AND conv.unid_id = uc.id )"
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg ) "
            lstrsql = lstrsql & " WHERE 1 =1 AND LEFT(TRIM(convenio), 4) IN ('9070','9080')  "
            lstrsql = lstrsql & " AND (CONCAT(MID(dt_ini,1,4), MID(dt_ini,6,2)) >= '" & MESANOINI & "' " & _
                " And CONCAT(MID(dt_fim,1,4), MID(dt_fim,6,2)) <= '" & MESANOFIM & "') "

            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            ' strTeste and i are not reset between parts. The previous part's IN condition is
            ' still in strTeste, the new ' AND ... IN (' is added after it, and because i is
            ' already above 0 the last comma is trimmed again. The result repeats the same IN
            ' condition, which selects the same rows. With no items checked, i stays 0 and
            ' strTeste goes back to a single space.
            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

            lstrsql = lstrsql & " UNION ALL "

            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & " CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & " co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & " uc.rota, "
            lstrsql = lstrsql & " uc.fase AS TIPO_LIGACAO, "
            ' In TAXAS the item is stored in codigo rather than convenio, so codigo supplies
            ' ITENS_FATURADOS and the prefix test. The rest of this part has the same shape as the
            ' convênio parts.
            lstrsql = lstrsql & " conv.codigo AS ITENS_FATURADOS, "
            lstrsql = lstrsql & " conv.valor as VALOR, "
            lstrsql = lstrsql & " CASE WHEN UCASE(conv.sit) = 'CANCELADO' THEN 'Cancelado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'ALTERADO' THEN 'Alterado'  "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'PAGO' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'NOVO' THEN 'Em Aberto' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'REMOVIDO' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'EXCLUIDO' THEN 'Excluido' "
            lstrsql = lstrsql & " WHEN conv.sit IS NULL THEN 'Em Aberto' END AS sit, "
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL  THEN 'Automático' "
            lstrsql = lstrsql & " ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            lstrsql = lstrsql & " conv.ref as MESANO, "
            lstrsql = lstrsql & " conv.dt_ini as DATA_INICIO, "
            lstrsql = lstrsql & " Conv.dt_FIM as DATA_FIM,  "
            lstrsql = lstrsql & " '' as parcela, "
            lstrsql = lstrsql & " '0' as VALOR_multa, "
            lstrsql = lstrsql & " '0' as VALOR_juros, "
            lstrsql = lstrsql & " '0' as VALOR_correcao, "
            lstrsql = lstrsql & " '' as DiasAtraso "
            lstrsql = lstrsql & " FROM TAXAS CONV INNER JOIN uc_faturamento uc ON(conv.zona = uc.zona  "
            lstrsql = lstrsql & " AND conv.livro = uc.livro "
            lstrsql = lstrsql & " AND conv.conta = uc.conta  "
            lstrsql = lstrsql & " AND conv.cons_id = uc.cons_id "
            lstrsql = lstrsql & " AND conv.unid_id = uc.id )"
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg ) "
            ' Only taxas whose trimmed codigo starts with 9040 or 9050 are included. The same
            ' date-interval test as the convênio parts follows.
            lstrsql = lstrsql & " WHERE 1 = 1 AND  LEFT(TRIM(codigo), 4) IN ('9040', '9050') "
            lstrsql = lstrsql & " AND (CONCAT(MID(dt_ini,1,4), MID(dt_ini,6,2)) >= '" & MESANOINI & "' " & _
                " And CONCAT(MID(dt_fim,1,4), MID(dt_fim,6,2)) <= '" & MESANOFIM & "') "

            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

            lstrsql = lstrsql & " UNION ALL "


            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & " CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & " co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & " uc.rota, "
            lstrsql = lstrsql & " uc.fase AS TIPO_LIGACAO, "
            lstrsql = lstrsql & " conv.codigo As ITENS_FATURADOS, "
            lstrsql = lstrsql & " conv.valor AS VALOR, "
            ' For parcelamento the situation comes from flg: 'P' shows 'Faturado', 'X' shows
            ' 'Removido', and blank or null shows 'Em Aberto'. Any other flag gives a null sit.
            lstrsql = lstrsql & " Case WHEN conv.flg ='P' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN conv.flg ='X' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN conv.flg ='' OR conv.flg IS NULL THEN 'Em Aberto' "
            lstrsql = lstrsql & " End  As sit, "
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL "
            lstrsql = lstrsql & " THEN 'Automático' ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            ' MESANO comes from referencia, both DATA_INICIO and DATA_FIM come from
            ' data_referencia, and parcela comes from numero_parcela, so each parcelamento row
            ' carries a single date.
            lstrsql = lstrsql & " conv.referencia As MESANO, "
            lstrsql = lstrsql & " conv.data_referencia AS DATA_INICIO, "
            lstrsql = lstrsql & " Conv.data_referencia AS DATA_FIM,  "
            lstrsql = lstrsql & " numero_parcela as parcela, "
            lstrsql = lstrsql & " '0' as VALOR_multa, "
            lstrsql = lstrsql & " '0' as VALOR_juros, "
            lstrsql = lstrsql & " '0' as VALOR_correcao, "
            lstrsql = lstrsql & " '' as DiasAtraso  "
            lstrsql = lstrsql & " FROM PARCELAMENTO CONV INNER Join uc_faturamento uc ON(conv.zona = uc.zona  " & _
                " And conv.livro = uc.livro  And conv.conta = uc.conta   And conv.cons_id = uc.cons_id" & _
                "  And conv.unid_id = uc.id ) "
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg )  "
            lstrsql = lstrsql & " WHERE 1 = 1   "
            ' The period test uses data_referencia for both bounds: its year and month must lie
            ' between MESANOINI and MESANOFIM inclusive.
            lstrsql = lstrsql & " And (CONCAT(MID(conv.data_referencia,1,4), MID(conv.data_referencia,6,2)) >= '" & MESANOINI & "'  "
            lstrsql = lstrsql & " And CONCAT(Mid(conv.data_referencia, 1, 4), Mid(conv.data_referencia, 6, 2)) <= '" & MESANOFIM & "')   "

            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

            lstrsql = lstrsql & " UNION ALL "

            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & "CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & "co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & "uc.rota, "
            lstrsql = lstrsql & "uc.fase As TIPO_LIGACAO, "
            ' This part outputs each multajuros record with the literal item 'MULTA' and VALOR
            ' taken from vlrmulta. The next part outputs the same record as 'JUROS' with VALOR
            ' from vlrjuros. fRetornaNomeItem returns both literals unchanged.
            lstrsql = lstrsql & " 'MULTA' AS ITENS_FATURADOS, "
            lstrsql = lstrsql & "conv.vlrmulta AS VALOR, "
            ' isento 0 shows 'Faturado' and 1 shows 'Isento'; any other value gives a null sit.
            lstrsql = lstrsql & " Case WHEN conv.isento =0 THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN conv.isento =1 THEN 'Isento' "
            lstrsql = lstrsql & " End  As sit, "
            ' FORMA_CADASTRO is always 'Automático' for multa and juros rows. MESANO comes from
            ' mesano_fatur, and both dates come from dat_processo.
            lstrsql = lstrsql & "'Automático'  AS FORMA_CADASTRO, "
            lstrsql = lstrsql & "conv.mesano_fatur AS MESANO, "
            lstrsql = lstrsql & "conv.dat_processo AS DATA_INICIO, "
            lstrsql = lstrsql & "Conv.dat_processo As DATA_FIM,   "
            lstrsql = lstrsql & "'' AS parcela, "
            ' Unlike the other sources, multajuros fills the multa, juros and correção values and
            ' the days late from its own columns, and does so in both of its parts.
            lstrsql = lstrsql & "conv.vlrmulta AS VALOR_multa, "
            lstrsql = lstrsql & "conv.vlrjuros As VALOR_juros, "
            lstrsql = lstrsql & "conv.vlrcm AS VALOR_correcao, "
            lstrsql = lstrsql & "conv.diasatraso AS DiasAtraso "
            lstrsql = lstrsql & "FROM multajuros CONV INNER Join uc_faturamento uc ON(conv.zona = uc.zona  " & _
                " And conv.livro = uc.livro  And conv.conta = uc.conta   And conv.cons_id = uc.cons_id" & _
                "  And conv.unid_id = uc.id ) "
            lstrsql = lstrsql & "INNER Join consum co ON(conv.cons_id = co.consreg )  "
            lstrsql = lstrsql & "WHERE 1 = 1  "
            ' The period test uses dat_processo. There is no space before 'And' on the following
            ' line, but the closing quote of the literal still separates the two tokens.
            lstrsql = lstrsql & "And (CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) >= '" & MESANOINI & "'"
            lstrsql = lstrsql & "And CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) <= '" & MESANOFIM & "') "

            ' No registration-user condition from cmbOpcoes is added to the multajuros parts, so
            ' the 'Cadastros' choice does not narrow MULTA or JUROS rows.
            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

            lstrsql = lstrsql & " UNION ALL "

            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & "CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & "co.nome, "
            lstrsql = lstrsql & "uc.clas, "
            lstrsql = lstrsql & "uc.rota, "
            lstrsql = lstrsql & "uc.fase As TIPO_LIGACAO, "
            lstrsql = lstrsql & " 'JUROS' AS ITENS_FATURADOS, "
            lstrsql = lstrsql & "conv.vlrjuros AS VALOR, "
            lstrsql = lstrsql & " Case WHEN conv.isento =0 THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN conv.isento =1 THEN 'Isento' "
            lstrsql = lstrsql & " End  As sit, "
            lstrsql = lstrsql & "'Automático'  AS FORMA_CADASTRO, "
            lstrsql = lstrsql & "conv.mesano_fatur AS MESANO, "
            lstrsql = lstrsql & "conv.dat_processo AS DATA_INICIO, "
            lstrsql = lstrsql & "Conv.dat_processo As DATA_FIM,   "
            lstrsql = lstrsql & "'' AS parcela, "
            lstrsql = lstrsql & "conv.vlrmulta AS VALOR_multa, "
            lstrsql = lstrsql & "conv.vlrjuros As VALOR_juros, "
            lstrsql = lstrsql & "conv.vlrcm AS VALOR_correcao, "
            lstrsql = lstrsql & "conv.diasatraso AS DiasAtraso "
            ' Same joins, period test and filters as the MULTA part, so every record that
            ' qualifies there also yields this JUROS row.
            lstrsql = lstrsql & "FROM multajuros CONV INNER Join uc_faturamento uc ON(conv.zona = uc.zona  " & _
                " And conv.livro = uc.livro  And conv.conta = uc.conta   And conv.cons_id = uc.cons_id" & _
                "  And conv.unid_id = uc.id ) "
            lstrsql = lstrsql & "INNER Join consum co ON(conv.cons_id = co.consreg )  "
            lstrsql = lstrsql & "WHERE 1 = 1  "
            lstrsql = lstrsql & "And (CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) >= '" & MESANOINI & "'"
            lstrsql = lstrsql & "And CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) <= '" & MESANOFIM & "') "

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

        ElseIf Me.cmbTipo.SelectedIndex = "1" Then
            'convênio cha 
            lstrsql = lstrsql & " Select "
            ' Index 1 builds only the 9030 convênio part, with the same columns and filters as the
            ' first part of index 0.
            lstrsql = lstrsql & " CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & " co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & " uc.rota,  "
            lstrsql = lstrsql & " uc.fase AS TIPO_LIGACAO, "
            lstrsql = lstrsql & " conv.convenio AS ITENS_FATURADOS, "
            lstrsql = lstrsql & " conv.valor as VALOR, "
            lstrsql = lstrsql & " CASE WHEN UCASE(conv.sit) = 'CANCELADO' THEN 'Cancelado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'ALTERADO' THEN 'Alterado'  "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'PAGO' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'NOVO' THEN 'Em Aberto' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'REMOVIDO' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'EXCLUIDO' THEN 'Excluido' "
            lstrsql = lstrsql & " WHEN conv.sit IS NULL THEN 'Em Aberto' END AS sit, "
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL  THEN 'Automático' ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            lstrsql = lstrsql & " conv.ref as MESANO, "
            lstrsql = lstrsql & " conv.dt_ini as DATA_INICIO, "
            lstrsql = lstrsql & " Conv.dt_FIM as DATA_FIM, "
            lstrsql = lstrsql & " '' as parcela,"
            lstrsql = lstrsql & "'0' as VALOR_multa, "
            lstrsql = lstrsql & "'0' as VALOR_juros, "
            lstrsql = lstrsql & "'0' as VALOR_correcao, "
            lstrsql = lstrsql & " '' as DiasAtraso "
            'CONVENIOS
            lstrsql = lstrsql & " FROM CONVENIOS CONV INNER JOIN uc_faturamento uc ON(conv.zona = uc.zona  "
            lstrsql = lstrsql & " AND conv.livro = uc.livro "
            lstrsql = lstrsql & " AND conv.conta = uc.conta  "
            lstrsql = lstrsql & " AND conv.cons_id = uc.cons_id "
            lstrsql = lstrsql & " AND conv.unid_id = uc.id )"
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg ) "
            lstrsql = lstrsql & " WHERE 1 =1 AND LEFT(TRIM(convenio), 4) IN ('9030')  "
            lstrsql = lstrsql & " AND (CONCAT(MID(dt_ini,1,4), MID(dt_ini,6,2)) >= '" & MESANOINI & "' " & _
                " And CONCAT(MID(dt_fim,1,4), MID(dt_fim,6,2)) <= '" & MESANOFIM & "') "

            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

        ElseIf Me.cmbTipo.SelectedIndex = "2" Then
            'Convênios Diversos 
            lstrsql = lstrsql & " Select "
            ' Index 2 builds only the 9070/9080 convênio part, as in the second part of index 0.
            lstrsql = lstrsql & "CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & "co.nome, "
            lstrsql = lstrsql & "uc.clas, "
            lstrsql = lstrsql & "uc.rota, "
            lstrsql = lstrsql & "uc.fase AS TIPO_LIGACAO, "
            lstrsql = lstrsql & "conv.convenio AS ITENS_FATURADOS, "
            lstrsql = lstrsql & "conv.valor as VALOR, "
            lstrsql = lstrsql & " CASE WHEN UCASE(conv.sit) = 'CANCELADO' THEN 'Cancelado' "
            lstrsql = lstrsql & "WHEN UCASE(conv.sit) = 'ALTERADO' THEN 'Alterado'  "
            lstrsql = lstrsql & "WHEN UCASE(conv.sit) = 'PAGO' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'NOVO' THEN 'Em Aberto' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'REMOVIDO' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'EXCLUIDO' THEN 'Excluido' "
            lstrsql = lstrsql & " WHEN conv.sit IS NULL THEN 'Em Aberto' END AS sit, "
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL  THEN 'Automático' "
            lstrsql = lstrsql & "ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            lstrsql = lstrsql & "conv.ref as MESANO, "
            lstrsql = lstrsql & "conv.dt_ini as DATA_INICIO, "
            lstrsql = lstrsql & "Conv.dt_FIM as DATA_FIM, "
            lstrsql = lstrsql & "'' as parcela, "
            lstrsql = lstrsql & "'0' as VALOR_multa, "
            lstrsql = lstrsql & "'0' as VALOR_juros, "
            lstrsql = lstrsql & "'0' as VALOR_correcao, "
            lstrsql = lstrsql & "'' as DiasAtraso "
            lstrsql = lstrsql & " FROM CONVENIOS CONV INNER JOIN uc_faturamento uc ON(conv.zona = uc.zona  "
            lstrsql = lstrsql & " AND conv.livro = uc.livro "
            lstrsql = lstrsql & " AND conv.conta = uc.conta  "
            lstrsql = lstrsql & " AND conv.cons_id = uc.cons_id "
            lstrsql = lstrsql & " AND conv.unid_id = uc.id )"
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg ) "
            lstrsql = lstrsql & " WHERE 1 =1 AND LEFT(TRIM(convenio), 4) IN ('9070','9080')  "
            lstrsql = lstrsql & " AND (CONCAT(MID(dt_ini,1,4), MID(dt_ini,6,2)) >= '" & MESANOINI & "' " & _
                " And CONCAT(MID(dt_fim,1,4), MID(dt_fim,6,2)) <= '" & MESANOFIM & "') "

            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

        ElseIf Me.cmbTipo.SelectedIndex = "3" Then

            'AGORA É TAXAS
            lstrsql = lstrsql & " Select "
            ' Index 3 builds only the TAXAS part with prefixes 9040 and 9050.
            lstrsql = lstrsql & " CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & " co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & " uc.rota, "
            lstrsql = lstrsql & " uc.fase AS TIPO_LIGACAO, "
            lstrsql = lstrsql & " conv.codigo AS ITENS_FATURADOS, "
            lstrsql = lstrsql & " conv.valor as VALOR, "
            lstrsql = lstrsql & " CASE WHEN UCASE(conv.sit) = 'CANCELADO' THEN 'Cancelado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'ALTERADO' THEN 'Alterado'  "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'PAGO' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'NOVO' THEN 'Em Aberto' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'REMOVIDO' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN UCASE(conv.sit) = 'EXCLUIDO' THEN 'Excluido' "
            lstrsql = lstrsql & " WHEN conv.sit IS NULL THEN 'Em Aberto' END AS sit, "
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL  THEN 'Automático' "
            lstrsql = lstrsql & " ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            lstrsql = lstrsql & " conv.ref as MESANO, "
            lstrsql = lstrsql & " conv.dt_ini as DATA_INICIO, "
            lstrsql = lstrsql & " Conv.dt_FIM as DATA_FIM,  "
            lstrsql = lstrsql & " '' as parcela, "
            lstrsql = lstrsql & " '0' as VALOR_multa, "
            lstrsql = lstrsql & " '0' as VALOR_juros, "
            lstrsql = lstrsql & " '0' as VALOR_correcao, "
            lstrsql = lstrsql & " '' as DiasAtraso "
            lstrsql = lstrsql & " FROM TAXAS CONV INNER JOIN uc_faturamento uc ON(conv.zona = uc.zona  "
            lstrsql = lstrsql & " AND conv.livro = uc.livro "
            lstrsql = lstrsql & " AND conv.conta = uc.conta  "
            lstrsql = lstrsql & " AND conv.cons_id = uc.cons_id "
            lstrsql = lstrsql & " AND conv.unid_id = uc.id )"
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg ) "
            lstrsql = lstrsql & " WHERE 1 = 1 AND  LEFT(TRIM(codigo), 4) IN ('9040', '9050') "
            lstrsql = lstrsql & " AND (CONCAT(MID(dt_ini,1,4), MID(dt_ini,6,2)) >= '" & MESANOINI & "' " & _
                " And CONCAT(MID(dt_fim,1,4), MID(dt_fim,6,2)) <= '" & MESANOFIM & "') "

            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If
        ElseIf Me.cmbTipo.SelectedIndex = "4" Then
            ' Index 4 builds only the PARCELAMENTO part, with its situation taken from flg and its
            ' single date from data_referencia.
            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & " CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & " co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & " uc.rota, "
            lstrsql = lstrsql & " uc.fase AS TIPO_LIGACAO, "
            lstrsql = lstrsql & " conv.codigo As ITENS_FATURADOS, "
            lstrsql = lstrsql & " conv.valor AS VALOR, "
            lstrsql = lstrsql & " Case WHEN conv.flg ='P' THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN conv.flg ='X' THEN 'Removido' "
            lstrsql = lstrsql & " WHEN conv.flg ='' OR conv.flg IS NULL THEN 'Em Aberto' "
            lstrsql = lstrsql & " End  As sit, "
            lstrsql = lstrsql & " CASE WHEN conv.usuario_cadastro = '' OR conv.usuario_cadastro IS NULL "
            lstrsql = lstrsql & " THEN 'Automático' ELSE conv.usuario_cadastro END AS FORMA_CADASTRO, "
            lstrsql = lstrsql & " conv.referencia As MESANO, "
            lstrsql = lstrsql & " conv.data_referencia AS DATA_INICIO, "
            lstrsql = lstrsql & " Conv.data_referencia AS DATA_FIM,  "
            lstrsql = lstrsql & " numero_parcela as parcela, "
            lstrsql = lstrsql & " '0' as VALOR_multa, "
            lstrsql = lstrsql & " '0' as VALOR_juros, "
            lstrsql = lstrsql & " '0' as VALOR_correcao, "
            lstrsql = lstrsql & " '' as DiasAtraso  "
            lstrsql = lstrsql & " FROM PARCELAMENTO CONV INNER Join uc_faturamento uc ON(conv.zona = uc.zona  " & _
                " And conv.livro = uc.livro  And conv.conta = uc.conta   And conv.cons_id = uc.cons_id" & _
                "  And conv.unid_id = uc.id ) "
            lstrsql = lstrsql & " INNER Join consum co ON(conv.cons_id = co.consreg )  "
            lstrsql = lstrsql & " WHERE 1 = 1   "
            lstrsql = lstrsql & " And (CONCAT(MID(conv.data_referencia,1,4), MID(conv.data_referencia,6,2)) >= '" & MESANOINI & "'  "
            lstrsql = lstrsql & " And CONCAT(Mid(conv.data_referencia, 1, 4), Mid(conv.data_referencia, 6, 2)) <= '" & MESANOFIM & "')   "

            ' Here options 1 and 2 test only USUARIO_CADASTRO and USUARIO_ALTERACAO. So, unlike
            ' the PARCELAMENTO part of index 0, a row with USUARIO_REMOVIDO or USUARIO_CANCELADO
            ' filled can still match them. Options 3 and 4 test all four columns.
            If Me.cmbOpcoes.SelectedIndex = "1" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO <> '' AND USUARIO_CADASTRO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "2" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO <> '' AND USUARIO_ALTERACAO IS NOT NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "3" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO <> '' AND USUARIO_REMOVIDO IS NOT NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO = '' OR USUARIO_CANCELADO IS NULL) "
            ElseIf Me.cmbOpcoes.SelectedIndex = "4" Then
                lstrsql = lstrsql & " AND (USUARIO_CADASTRO = '' OR USUARIO_CADASTRO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_ALTERACAO = '' OR USUARIO_ALTERACAO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_REMOVIDO = '' OR USUARIO_REMOVIDO IS NULL) "
                lstrsql = lstrsql & " AND (USUARIO_CANCELADO <> '' AND USUARIO_CANCELADO IS NOT NULL) "
            End If

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If


            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

        ElseIf Me.cmbTipo.SelectedIndex = "5" Then
            ' Index 5 joins the MULTA and JUROS parts of multajuros with UNION ALL. In these two
            ' SELECTs, FORMA_CADASTRO comes after DATA_FIM instead of after sit. The order is the
            ' same in both parts, so UNION ALL still lines up, and Exporta's positions 2 and 5 are
            ' unaffected. The export header follows this order for this index.
            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & "CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & "co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & "uc.rota, "
            lstrsql = lstrsql & "uc.fase As TIPO_LIGACAO, "
            lstrsql = lstrsql & " 'MULTA' AS ITENS_FATURADOS, "
            lstrsql = lstrsql & "conv.vlrmulta AS VALOR, "
            lstrsql = lstrsql & " Case WHEN conv.isento =0 THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN conv.isento =1 THEN 'Isento' "
            lstrsql = lstrsql & " End  As sit, "
            lstrsql = lstrsql & "conv.mesano_fatur AS MESANO, "
            lstrsql = lstrsql & "conv.dat_processo AS DATA_INICIO, "
            lstrsql = lstrsql & "Conv.dat_processo As DATA_FIM,   "
            lstrsql = lstrsql & "'Automático'  AS FORMA_CADASTRO, "
            lstrsql = lstrsql & "'' AS parcela, "
            lstrsql = lstrsql & "conv.vlrmulta AS VALOR_multa, "
            lstrsql = lstrsql & "conv.vlrjuros As VALOR_juros, "
            lstrsql = lstrsql & "conv.vlrcm AS VALOR_correcao, "
            lstrsql = lstrsql & "conv.diasatraso AS DiasAtraso "
            lstrsql = lstrsql & "FROM multajuros CONV INNER Join uc_faturamento uc ON(conv.zona = uc.zona  " & _
                " And conv.livro = uc.livro  And conv.conta = uc.conta   And conv.cons_id = uc.cons_id" & _
                "  And conv.unid_id = uc.id ) "
            lstrsql = lstrsql & "INNER Join consum co ON(conv.cons_id = co.consreg )  "
            lstrsql = lstrsql & "WHERE 1 = 1  "
            ' Year and month of dat_processo must fall between MESANOINI and MESANOFIM inclusive.
            ' As with the other multajuros parts, no registration-user condition follows.
            lstrsql = lstrsql & "And (CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) >= '" & MESANOINI & "'"
            lstrsql = lstrsql & "And CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) <= '" & MESANOFIM & "') "

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If


            lstrsql = lstrsql & " UNION ALL "


            lstrsql = lstrsql & " Select "
            lstrsql = lstrsql & "CONCAT(conv.zona, '.', conv.livro, '.', conv.conta) AS ZLC, "
            lstrsql = lstrsql & "co.nome, "
            lstrsql = lstrsql & " uc.clas, "
            lstrsql = lstrsql & "uc.rota, "
            lstrsql = lstrsql & "uc.fase As TIPO_LIGACAO, "
            lstrsql = lstrsql & " 'JUROS' AS ITENS_FATURADOS, "
            lstrsql = lstrsql & "conv.vlrjuros AS VALOR, "
            lstrsql = lstrsql & " Case WHEN conv.isento =0 THEN 'Faturado' "
            lstrsql = lstrsql & " WHEN conv.isento =1 THEN 'Isento' "
            lstrsql = lstrsql & " End  As sit, "
            lstrsql = lstrsql & "conv.mesano_fatur AS MESANO, "
            lstrsql = lstrsql & "conv.dat_processo AS DATA_INICIO, "
            lstrsql = lstrsql & "Conv.dat_processo As DATA_FIM,   "
            lstrsql = lstrsql & "'Automático'  AS FORMA_CADASTRO, "
            lstrsql = lstrsql & "'' AS parcela, "
            lstrsql = lstrsql & "conv.vlrmulta AS VALOR_multa, "
            lstrsql = lstrsql & "conv.vlrjuros As VALOR_juros, "
            lstrsql = lstrsql & "conv.vlrcm AS VALOR_correcao, "
            lstrsql = lstrsql & "conv.diasatraso AS DiasAtraso "
            lstrsql = lstrsql & "FROM multajuros CONV INNER Join uc_faturamento uc ON(conv.zona = uc.zona  " & _
                " And conv.livro = uc.livro  And conv.conta = uc.conta   And conv.cons_id = uc.cons_id" & _
                "  And conv.unid_id = uc.id ) "
            lstrsql = lstrsql & "INNER Join consum co ON(conv.cons_id = co.consreg )  "
            lstrsql = lstrsql & "WHERE 1 = 1  "
            lstrsql = lstrsql & "And (CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) >= '" & MESANOINI & "'"
            lstrsql = lstrsql & "And CONCAT(MID(dat_processo,1,4), MID(dat_processo,6,2)) <= '" & MESANOFIM & "') "

            If Me.txtZona.Text <> "" Then
                lstrsql = lstrsql & " And CONV.zona  = '" & fTrataAspas(Me.txtZona.Text) & "' "
            End If

            If Me.txtLivro.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.livro  = '" & fTrataAspas(Me.txtLivro.Text) & "' "
            End If

            If Me.txtConta.Text <> "" Then
                lstrsql = lstrsql & " AND CONV.conta  = '" & fTrataAspas(Me.txtConta.Text) & "' "
            End If

            strTeste = strTeste & "    AND mid(uc.rota,1,4) IN ( "

            For c = 0 To LVRota.Items.Count - 1
                If LVRota.Items(c).Checked = True Then
                    strTeste = strTeste & "'" & fTrataAspas(LVRota.Items(c).Text) & "',"
                    i += 1
                End If
            Next
            If i > 0 Then
                strTeste = Microsoft.VisualBasic.Left(strTeste, Len(strTeste) - 1) & ") "
            Else
                strTeste = " "
            End If

            lstrsql = lstrsql & strTeste

            'Se grupo A ou grupo B 
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                lstrsql = lstrsql & " AND uc.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                lstrsql = lstrsql & " AND uc.grupo  = 'B' "
            End If

        End If
        ' The ORDER BY after the last part sorts the whole combined result: by ZLC, then parcela
        ' ascending, then ITENS_FATURADOS descending. For example, for the same unit 'MULTA' comes
        ' before 'JUROS', and both come after or before a convênio code depending on how those
        ' texts compare.
        lstrsql = lstrsql + " ORDER BY ZLC, PARCELA ASC, ITENS_FATURADOS DESC"
        Return lstrsql
    End Function


End Class
