''' <summary>
''' Finds the open invoices (neither paid nor cancelled) of a given total for the manual receipt screen;
''' the invoice picked (double click or OK) goes into its invoice number and month boxes.
''' </summary>
Public Class frmLocalizaValorFat
    Inherits frmConsultaSimples

    Friend WithEvents txtValor As TextBox
    Friend WithEvents cmdOK As Button

    ''' <summary>
    ''' Set only through sSetaForm; while it is Nothing, OK or a double click just closes this form
    ''' and writes nothing back.
    ''' </summary>
    Private frmDestino As Form

    Public Sub New()
        txtValor = New TextBox With {.Name = "txtValor", .Width = 100, .TextAlign = HorizontalAlignment.Right}
        cmdOK = New Button With {.Name = "cmdOK", .Text = "OK", .Size = New Size(90, 26)}
        AdicionaFiltros(New Label With {.Text = "Valor da fatura:", .AutoSize = True, .Margin = New Padding(3, 7, 3, 3)}, txtValor)
        pnlFiltros.Controls.Add(cmdOK)
        Name = "frmLocalizaValorFat"
        Text = "Localizar Fatura pelo Valor"
    End Sub

    ''' <summary>The screen (frmRecMan) whose txtFatura and txtMesAno receive the invoice picked.</summary>
    Public Sub sSetaForm(ByVal frm As Form)
        frmDestino = frm
    End Sub

    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        ' IsNumeric guards the CDec below, so an empty or non-numeric entry shows a notice and
        ' keeps focus here instead of throwing.
        If Not IsNumeric(txtValor.Text) Then
            MessageBox.Show("Informe o valor da fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValor.Focus()
            Exit Sub
        End If
        ' Matches valortot exactly, so 150.5 finds only invoices of exactly 150.50. A NULL flgst
        ' counts as open, while P and C are excluded. The aliases Fatura and Mês/Ano are the cell
        ' names cmdOK_Click reads.
        MostraConsulta("SELECT `numnf` AS `Fatura`, `mesano` AS `Mês/Ano`, CONCAT(`zona`, '.', `livro`, '.', `conta`) AS `Zona/Livro/Conta`, " &
                       "       `datavenc` AS `Vencimento`, `valortot` AS `Valor` " &
                       "  FROM `nf` WHERE `valortot` = @valor AND IFNULL(`flgst`, '') NOT IN ('P', 'C') ORDER BY `datavenc`, `numnf`",
                       New With {.valor = CDec(txtValor.Text)}, "Valor")
    End Sub

    ''' <summary>
    ''' Serves both the OK button and a grid double click; with no current row, as after an empty
    ''' search, nothing happens and the form stays open.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click, dgvDados.DoubleClick
        If dgvDados.CurrentRow Is Nothing Then Exit Sub
        If frmDestino IsNot Nothing Then
            ' Controls.Find with True also searches nested containers; a box missing on the target
            ' is skipped.
            Dim txtFatura As Control = frmDestino.Controls.Find("txtFatura", True).FirstOrDefault()
            Dim txtMesAno As Control = frmDestino.Controls.Find("txtMesAno", True).FirstOrDefault()
            If txtFatura IsNot Nothing Then txtFatura.Text = Convert.ToString(dgvDados.CurrentRow.Cells("Fatura").Value)
            If txtMesAno IsNot Nothing Then txtMesAno.Text = Convert.ToString(dgvDados.CurrentRow.Cells("Mês/Ano").Value)
        End If
        Me.Close()
    End Sub

End Class
