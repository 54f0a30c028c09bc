''' <summary>
''' The menu's "Controle CadÚnico": the units' CadÚnico situation of a month (caduni_dados: group, reason of
''' the validation, registration state, start of the message and limit date to update), by unit or all.
''' </summary>
Public Class frmCadUniDados
    Inherits frmConsultaSimples

    Friend WithEvents dtpMesAno As dtpAnoMes
    Friend WithEvents txtZona As TextBox
    Friend WithEvents txtLivro As TextBox
    Friend WithEvents txtConta As TextBox

    ''' <summary>
    ''' Builds the filter controls in code and passes them, with their labels, to AdicionaFiltros in
    ''' display order.
    ''' </summary>
    Public Sub New()
        dtpMesAno = New dtpAnoMes With {.Name = "dtpMesAno"}
        txtZona = New TextBox With {.Name = "txtZona", .Width = 40, .MaxLength = 3}
        txtLivro = New TextBox With {.Name = "txtLivro", .Width = 30, .MaxLength = 2}
        txtConta = New TextBox With {.Name = "txtConta", .Width = 70, .MaxLength = 6}
        AdicionaFiltros(New Label With {.Text = "Mês/Ano:", .AutoSize = True, .Margin = New Padding(3, 7, 3, 3)}, dtpMesAno,
                        New Label With {.Text = "Zona/Livro/Conta:", .AutoSize = True, .Margin = New Padding(12, 7, 3, 3)}, txtZona, txtLivro, txtConta)
        Name = "frmCadUniDados"
        Text = "Controle CadÚnico"
    End Sub

    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        ' The picker text gets day "01/" in front so it parses as a full date; text that does not
        ' parse stops the query with a message.
        If Not IsDate("01/" & dtpMesAno.Text) Then
            MessageBox.Show("Informe o mês/ano!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The month goes in as a yyyyMM integer, so month 7 of year Y becomes Y*100+7. Each filter
        ' is trimmed, and a blank one makes its "@x = ''" test true, so that filter is dropped.
        ' Each property name of the anonymous object matches one @ name in the SQL.
        MostraConsulta("SELECT CONCAT(`zona`, '.', `livro`, '.', `conta`) AS `Zona/Livro/Conta`, `id_caduni_grupos` AS `Grupo`, " &
                       "       `descricao_caduni_motivos_validacoes` AS `Motivo`, `descricao_caduni_estados_cadastrais` AS `Estado Cadastral`, " &
                       "       `data_inicio_mensagem` AS `Início da Mensagem`, `data_limite_atualizacao` AS `Limite de Atualização` " &
                       "  FROM `caduni_dados` WHERE `ano_mes` = @anomes " &
                       "   AND (@zona = '' OR `zona` = @zona) AND (@livro = '' OR `livro` = @livro) AND (@conta = '' OR `conta` = @conta) " &
                       " ORDER BY `zona`, `livro`, `conta`",
                       New With {.anomes = CInt(CDate("01/" & dtpMesAno.Text).ToString("yyyyMM")), .zona = txtZona.Text.Trim(), .livro = txtLivro.Text.Trim(), .conta = txtConta.Text.Trim()})
    End Sub

End Class
