Imports dalmera.BLL.Repositorio

''' <summary>
''' The menu's "Controle CadÚnico": the units' CadÚnico situation of a month (caduni_dados: group, reason of
''' the validation, registration state, start of the message and limit date to update), by unit or all.
''' </summary>
Public Class frmCadUniDados
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMesAno As Label
    Friend WithEvents dtpMesAno As dtpAnoMes
    Friend WithEvents lblZLC As Label
    Friend WithEvents txtZona As TextBox
    Friend WithEvents txtLivro As TextBox
    Friend WithEvents txtConta As TextBox
    Friend WithEvents cmdConsultar As Button
    Friend WithEvents cmdFechar As Button
    Friend WithEvents dgvDados As DataGridView

    Public Sub New()
        lblMesAno = New Label With {.Text = "Mês/Ano:", .AutoSize = True, .Location = New Point(12, 16)}
        dtpMesAno = New dtpAnoMes With {.Location = New Point(80, 10)}
        lblZLC = New Label With {.Text = "Zona/Livro/Conta:", .AutoSize = True, .Location = New Point(230, 16)}
        txtZona = New TextBox With {.Location = New Point(345, 12), .Width = 40, .MaxLength = 3}
        txtLivro = New TextBox With {.Location = New Point(390, 12), .Width = 30, .MaxLength = 2}
        txtConta = New TextBox With {.Location = New Point(425, 12), .Width = 70, .MaxLength = 6}
        cmdConsultar = New Button With {.Text = "Consultar", .Location = New Point(510, 10), .Size = New Size(90, 26)}
        cmdFechar = New Button With {.Text = "Fechar", .Location = New Point(610, 10), .Size = New Size(90, 26)}
        dgvDados = New DataGridView With {.Location = New Point(12, 48), .Size = New Size(860, 400), .ReadOnly = True,
                                           .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                           .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells,
                                           .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom}
        Controls.AddRange(New Control() {lblMesAno, dtpMesAno, lblZLC, txtZona, txtLivro, txtConta, cmdConsultar, cmdFechar, dgvDados})
        ClientSize = New Size(884, 460)
        StartPosition = FormStartPosition.CenterParent
        Text = "Controle CadÚnico"
    End Sub

    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        Try
            Dim ldteMes As Date = CDate("01/" & dtpMesAno.MaskedTextBox1.Text)
            dgvDados.DataSource = repositorioBase.ConsultarTabela(
                "SELECT CONCAT(`d`.`zona`, '.', `d`.`livro`, '.', `d`.`conta`) AS `Zona/Livro/Conta`, `d`.`id_caduni_grupos` AS `Grupo`, " &
                "       `d`.`descricao_caduni_motivos_validacoes` AS `Motivo`, `d`.`descricao_caduni_estados_cadastrais` AS `Estado Cadastral`, " &
                "       `d`.`data_inicio_mensagem` AS `Início da Mensagem`, `d`.`data_limite_atualizacao` AS `Limite de Atualização` " &
                "  FROM `caduni_dados` `d` WHERE `d`.`ano_mes` = @anomes " &
                "   AND (@zona = '' OR `d`.`zona` = @zona) AND (@livro = '' OR `d`.`livro` = @livro) AND (@conta = '' OR `d`.`conta` = @conta) " &
                " ORDER BY `d`.`zona`, `d`.`livro`, `d`.`conta`",
                New With {.anomes = CInt(ldteMes.ToString("yyyyMM")), .zona = txtZona.Text.Trim(), .livro = txtLivro.Text.Trim(), .conta = txtConta.Text.Trim()})
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdConsultar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
