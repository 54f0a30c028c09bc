Imports dalmera.BLL.Repositorio

''' <summary>
''' Finds the open invoices (neither paid nor cancelled) of a given total for the manual receipt screen;
''' the invoice picked (double click or OK) goes into its invoice number and month boxes.
''' </summary>
Public Class frmLocalizaValorFat
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblValor As Label
    Friend WithEvents txtValor As TextBox
    Friend WithEvents cmdLocalizar As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdFechar As Button
    Friend WithEvents dgvFaturas As DataGridView

    Private frmDestino As Form

    Public Sub New()
        lblValor = New Label With {.Text = "Valor da fatura:", .AutoSize = True, .Location = New Point(12, 16)}
        txtValor = New TextBox With {.Location = New Point(110, 12), .Width = 100, .TextAlign = HorizontalAlignment.Right}
        cmdLocalizar = New Button With {.Text = "Localizar", .Location = New Point(220, 10), .Size = New Size(90, 26)}
        cmdOK = New Button With {.Text = "OK", .Location = New Point(320, 10), .Size = New Size(90, 26)}
        cmdFechar = New Button With {.Text = "Fechar", .Location = New Point(420, 10), .Size = New Size(90, 26)}
        dgvFaturas = New DataGridView With {.Location = New Point(12, 48), .Size = New Size(660, 300), .ReadOnly = True, .MultiSelect = False,
                                             .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                                             .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                             .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells,
                                             .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom}
        Controls.AddRange(New Control() {lblValor, txtValor, cmdLocalizar, cmdOK, cmdFechar, dgvFaturas})
        ClientSize = New Size(684, 360)
        StartPosition = FormStartPosition.CenterParent
        Text = "Localizar Fatura pelo Valor"
    End Sub

    ''' <summary>The screen (frmRecMan) whose txtFatura and txtMesAno receive the invoice picked.</summary>
    Public Sub sSetaForm(ByVal frm As Form)
        frmDestino = frm
    End Sub

    Private Sub cmdLocalizar_Click(sender As Object, e As EventArgs) Handles cmdLocalizar.Click
        Try
            If Not IsNumeric(txtValor.Text) Then
                MessageBox.Show("Informe o valor da fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtValor.Focus()
                Exit Sub
            End If
            dgvFaturas.DataSource = repositorioBase.ConsultarTabela(
                "SELECT `numnf` AS `Fatura`, `mesano` AS `Mês/Ano`, CONCAT(`zona`, '.', `livro`, '.', `conta`) AS `Zona/Livro/Conta`, " &
                "       `datavenc` AS `Vencimento`, `valortot` AS `Valor` " &
                "  FROM `nf` WHERE `valortot` = @valor AND IFNULL(`flgst`, '') NOT IN ('P', 'C') ORDER BY `datavenc`, `numnf`",
                New With {.valor = CDec(txtValor.Text)})
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click, dgvFaturas.DoubleClick
        If dgvFaturas.CurrentRow Is Nothing Then Exit Sub
        If frmDestino IsNot Nothing Then
            Dim txtFatura As Control = frmDestino.Controls.Find("txtFatura", True).FirstOrDefault()
            Dim txtMesAno As Control = frmDestino.Controls.Find("txtMesAno", True).FirstOrDefault()
            If txtFatura IsNot Nothing Then txtFatura.Text = Convert.ToString(dgvFaturas.CurrentRow.Cells("Fatura").Value)
            If txtMesAno IsNot Nothing Then txtMesAno.Text = Convert.ToString(dgvFaturas.CurrentRow.Cells("Mês/Ano").Value)
        End If
        Me.Close()
    End Sub

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
