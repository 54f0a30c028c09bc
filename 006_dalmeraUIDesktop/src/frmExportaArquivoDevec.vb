' Exports a semicolon-separated text file for one billing month. btSalvarEm fills txtPasta, and
' Exportar reads it both to check the folder and to build the output path, so a folder must be
' chosen before exporting. Exportar queries the NF table through the repository, turns each
' returned row into one line, and writes all lines at once using code page 1252. If the query
' returns no rows, no file is written.
Imports System.IO
Imports System.Text
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmExportaArquivoDevec

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btSalvarEm_Click(sender As Object, e As EventArgs) Handles btSalvarEm.Click
        ' Clearing first means a cancelled dialog leaves the box empty, so Exportar will refuse to
        ' run until a folder is picked.
        txtPasta.Text = ""
        folderBD.Description = "Salvar arquivo DEVEC em..."
        folderBD.ShowNewFolderButton = True

        If folderBD.ShowDialog(Me) = DialogResult.OK Then
            txtPasta.Text = folderBD.SelectedPath
        End If
    End Sub

    Private Sub btExportar_Click(sender As Object, e As EventArgs) Handles btExportar.Click
        Exportar()
    End Sub

    Private Sub Exportar()
        If String.IsNullOrWhiteSpace(txtPasta.Text) Then
            MessageBox.Show("Você precisa selecionar uma pasta para salvar o arquivo DEVEC.",
                            "Pasta não selecionada",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            ' Opens the folder dialog for the user, but the export still stops here and must be
            ' started again after choosing.
            btSalvarEm.PerformClick()
            Return
        End If

        If Not Directory.Exists(txtPasta.Text) Then
            MessageBox.Show("A pasta selecionada não existe ou foi excluída." & vbCrLf &
                            "Por favor, selecione uma pasta válida.",
                            "Pasta inválida",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Return
        End If

        Try
            ' Six digits, year then month. The same string filters the query and appears in the
            ' file name and in every line.
            Dim anomesfat As String = Format(dtpMesAno.Value, "yyyyMM")
            ' The consumo column adds two item values returned by BUSCAVALORITEM and divides the
            ' sum by 1000. Only rows whose TA contains AL are selected.
            Dim query As String = "SELECT `zona`, `livro`, `conta`, `cpf_cnpj`, (BUSCAVALORITEM(itensserv,'0302010010') + BUSCAVALORITEM(itensserv,'0302010011'))/1000 AS consumo FROM `NF` WHERE `anomes_fat` = '" & anomesfat & "' AND `TA` LIKE '%AL%'"
            Dim nomeArquivo As String = "DEVEC-" & gstrEmpresa_CNPJ & "-" & anomesfat & ".txt"
            Dim _entidade As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados
            Dim _repositorio As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados

            _entidade.QUERY_NAME = query

            Dim tabela As DataTable = _repositorio.Consultar(_entidade)

            ' When no rows come back, nothing is written and any earlier file with the same name
            ' stays as it was.
            If tabela Is Nothing OrElse tabela.Rows.Count = 0 Then
                MessageBox.Show(
                    "Nenhum registro encontrado para o período " & anomesfat & ".",
                    "Aviso",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Information
                )
                Return
            End If

            Dim sb As New StringBuilder()
            Dim contador As Integer = 1

            For Each row As DataRow In tabela.Rows

                Dim cpfCnpj As String =
                If(row("cpf_cnpj") Is DBNull.Value, "", row("cpf_cnpj").ToString())
                ' Strips dots, dashes and slashes, so "12.345/6-7" becomes "1234567". A null value
                ' becomes an empty field.
                cpfCnpj = cpfCnpj.Replace(".", "").Replace("-", "").Replace("/", "").Trim()

                ' A null consumption is written as 0. Otherwise it is rounded to three decimals,
                ' and String.Format prints it with the current culture's decimal separator.
                Dim consumo As Decimal =
                If(row("consumo") Is DBNull.Value,
                   0D,
                   Math.Round(Convert.ToDecimal(row("consumo")), 3)
                  )

                ' The three values are joined with no separator or padding.
                Dim coduc As String = row("zona").ToString() & row("livro").ToString() & row("conta").ToString()

                ' Monta linha
                Dim linha As String = String.Format("{0};{1};{2};{3};{4};{5}",
                                                    gstrEmpresa_CNPJ.Trim(),
                                                    anomesfat,
                                                    cpfCnpj,
                                                    coduc,
                                                    consumo,
                                                    contador)
                ' contador numbers the lines starting at 1, and after the loop contador - 1 is the
                ' line count shown to the user.
                sb.AppendLine(linha)
                contador += 1
            Next

            Dim caminhoArquivo As String = Path.Combine(txtPasta.Text, nomeArquivo)
            ' WriteAllText replaces any existing file at this path.
            File.WriteAllText(caminhoArquivo, sb.ToString(), Encoding.GetEncoding(1252))

            MessageBox.Show(
                "Exportação concluída com sucesso!" & vbCrLf & vbCrLf &
                "Arquivo gerado: " & nomeArquivo & vbCrLf &
                "Linhas exportadas: " & (contador - 1).ToString(),
                "Sucesso",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information
            )
        Catch ex As Exception
            ' Failures from the query, value conversion or file write are shown to the user and
            ' not rethrown.
            MessageBox.Show("Erro ao exportar o arquivo DEVEC:" & vbCrLf & ex.Message,
                            "Erro",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

End Class
