' Shows and saves the invoice message of one month, keyed by the "MM/yyyy" text of dtpMesAno. The
' message is read again on Load, after SetaMsgFaturas copies the caller's month, and whenever the
' month picker loses focus. objMensagem holds the row found for that month. Gravar inserts a new
' row when none was found and otherwise updates that row, then reloads it.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

''' <summary>
''' The invoice message of a month (mensagens: the text printed on the invoices of MM/yyyy), which the
''' invoice prints require: shows it for the month of the calling screen and saves it.
''' </summary>
Public Class frmMsgFaturas
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMesAno As Label
    Friend WithEvents dtpMesAno As dtpAnoMes
    Friend WithEvents lblTitulo As Label
    Friend WithEvents txtTitulo As TextBox
    Friend WithEvents txtMensagem As TextBox
    Friend WithEvents cmdGravar As Button
    Friend WithEvents cmdFechar As Button

    ''' <summary>
    ''' Nothing means no message was found for the month shown; cmdGravar_Click uses this to choose
    ''' between Insert and Update.
    ''' </summary>
    Private objMensagem As entidadeMensagem

    Public Sub New()
        lblMesAno = New Label With {.Name = "lblMesAno", .Text = "Mês/Ano:", .AutoSize = True, .Location = New Point(12, 16)}
        dtpMesAno = New dtpAnoMes With {.Name = "dtpMesAno", .Location = New Point(80, 12)}
        lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Título:", .AutoSize = True, .Location = New Point(170, 16)}
        txtTitulo = New TextBox With {.Name = "txtTitulo", .Location = New Point(220, 12), .Width = 300}
        txtMensagem = New TextBox With {.Name = "txtMensagem", .Location = New Point(12, 44), .Size = New Size(508, 160), .Multiline = True, .ScrollBars = ScrollBars.Vertical}
        cmdGravar = New Button With {.Name = "cmdGravar", .Text = "Gravar", .Location = New Point(330, 212), .Size = New Size(90, 26)}
        cmdFechar = New Button With {.Name = "cmdFechar", .Text = "Fechar", .Location = New Point(430, 212), .Size = New Size(90, 26)}
        Controls.AddRange(New Control() {lblMesAno, dtpMesAno, lblTitulo, txtTitulo, txtMensagem, cmdGravar, cmdFechar})
        ClientSize = New Size(532, 250)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        Text = "Mensagem das Faturas"
    End Sub

    ''' <summary>Takes the month of the calling screen (its dtpMesAno) when it has one.</summary>
    Public Sub SetaMsgFaturas(ByVal frmOrigem As Form)
        ' Only the first match is used, and only if it is a DateTimePicker; otherwise dtpMesAno
        ' keeps its own month. A caller date becomes two-digit month, slash, four-digit year.
        Dim controle() As Control = frmOrigem.Controls.Find("dtpMesAno", True)
        If controle.Length > 0 AndAlso TypeOf controle(0) Is DateTimePicker Then
            dtpMesAno.Text = CType(controle(0), DateTimePicker).Value.ToString("MM/yyyy")
        End If
        ' When this runs before the form is shown, Load then reads the same month a second time.
        CarregaMensagem()
    End Sub

    Private Sub frmMsgFaturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CarregaMensagem()
    End Sub

    Private Sub dtpMesAno_Leave(sender As Object, e As EventArgs) Handles dtpMesAno.Leave
        CarregaMensagem()
    End Sub

    Private Sub CarregaMensagem()
        Try
            ' Filters by MES only and keeps the first row; with no row, objMensagem becomes
            ' Nothing and both boxes are cleared.
            objMensagem = New repositorioMensagem().Select_1(New entidadeMensagem With {.MES = dtpMesAno.Text}).FirstOrDefault()
            txtTitulo.Text = If(objMensagem Is Nothing, "", objMensagem.TITULO)
            txtMensagem.Text = If(objMensagem Is Nothing, "", objMensagem.DESCRICAO)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaMensagem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        Try
            Dim repMensagem As New repositorioMensagem
            If objMensagem Is Nothing Then
                ' A new row gets DIA = 1 and the month currently shown.
                objMensagem = New entidadeMensagem With {.MES = dtpMesAno.Text, .DIA = 1, .TITULO = txtTitulo.Text, .DESCRICAO = txtMensagem.Text}
                repMensagem.Insert(objMensagem)
            Else
                ' MES is also copied from the picker, so the stored row takes whatever month is
                ' displayed at save time.
                objMensagem.MES = dtpMesAno.Text
                objMensagem.TITULO = txtTitulo.Text
                objMensagem.DESCRICAO = txtMensagem.Text
                repMensagem.Update(objMensagem)
            End If
            MessageBox.Show("Mensagem gravada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reads the month again, so the boxes and objMensagem reflect what the repository now
            ' holds.
            CarregaMensagem()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGravar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
