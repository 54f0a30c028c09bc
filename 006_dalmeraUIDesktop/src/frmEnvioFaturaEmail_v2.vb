' Builds a form for picking invoices to send by e-mail. The constructor sets up three grid
' columns, a checkbox column and two image columns, and an in-memory table of unsent invoices. On
' load, the form fills the route and grouping filter combos from SQL, picks their default entries,
' and places a hidden header checkbox inside the invoice grid. It also shows a test-e-mail option
' to two specific logins.
Imports System.Net.Mail
Imports MailKit.Net.Smtp
Imports MimeKit
Imports dalmera.Global_
Imports dalmera.Email
Imports System.Net.Http
Imports System.Data.SqlTypes

Partial Public Class frmEnvioFaturaEmail_v2

    Private linhaSelecionadaAnterior As Integer = 0

    Dim column_Check_Fatura As New DataGridViewCheckBoxColumn
    Dim column_Image_Visualizar As New DataGridViewImageColumn
    Dim column_Image_EnviarEmail As New DataGridViewImageColumn
    ''' <summary>
    ''' Each image comes as a disabled/enabled pair; both image columns start with the disabled one.
    ''' </summary>
    Dim image_visualizar_d As Image = My.Resources.image_info_disabled_32x32
    Dim image_visualizar_e As Image = My.Resources.image_info_enabled_32x32
    Dim image_email_d As Image = My.Resources.image_email_disabled_32x32
    Dim image_email_e As Image = My.Resources.image_email_enabled_32x32
    Dim ifrmimpFaturas As New frmImpFaturas
    Dim classAPIGerarFaturas As New classAPIGerarFaturas
    Dim classeImpressao As New clsImpressaoFaturas_v2
    ''' <summary>
    ''' Its columns are defined in the constructor, so rows can only be added after construction.
    ''' </summary>
    Dim dt_nao_enviados As New DataTable
    ''' <summary>
    ''' Starts hidden and is placed inside the grid's own control collection in Load, where its
    ''' click is wired to HeaderCheckBox_Click.
    ''' </summary>
    Private chkHeader As New CheckBox


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        With column_Check_Fatura
            .HeaderText = "      "
            .Name = "Selecionar"
        End With

        With column_Image_EnviarEmail
            .HeaderText = "  "
            .Name = "E-mail"
            .Image = image_email_d
        End With

        With column_Image_Visualizar
            .HeaderText = "     "
            .Name = "Visualizar"
            .Image = image_visualizar_d
        End With

        ' Add any initialization after the InitializeComponent() call.
        Dim col As New DataColumn("ID", GetType(Integer))
        ' The ID column numbers rows automatically from 1 in steps of 1, so the first three rows
        ' get IDs 1, 2 and 3.
        col.AutoIncrement = True
        col.AutoIncrementSeed = 1
        col.AutoIncrementStep = 1
        dt_nao_enviados.Columns.Add(col)
        dt_nao_enviados.Columns.Add("Fatura", GetType(String))
        dt_nao_enviados.Columns.Add("Identificador", GetType(String))
        dt_nao_enviados.Columns.Add("E-mail", GetType(String))
        dt_nao_enviados.Columns.Add("Status", GetType(String))

    End Sub

    Private Sub frmEnvioFaturaEmail_v2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        chkFiltrar.Checked = False

        ' A route longer than 4 characters is cut to its 3rd and 4th characters before the cast,
        ' e.g. "123456" → "1234" → "34" → 34. DISTINCT runs after the cast, so routes that reduce
        ' to the same number appear once. The union adds 0/'TODAS', and ORDER BY 1 puts it first.
        PreencheCombo_clsItem(cmbRotas, "SELECT `rota` AS `Codigo`, `rota` AS `Descricao` FROM (SELECT DISTINCT CAST(IF(LENGTH(`rota`) > 4, RIGHT(LEFT(`rota`, 4), 2), `rota`) AS UNSIGNED) AS `rota` FROM `nf` WHERE `rota` IS NOT NULL) `rotas` UNION SELECT 0, 'TODAS' ORDER BY 1;")
        PreencheCombo_clsItem(cmbAgrupamento, "SELECT `codigo` as `Codigo`, `descricao` AS `Descricao` FROM `agrupa` UNION SELECT 0, 'TODOS' ORDER BY 1")

        ' Selects code 0, the 'TODAS' entry.
        cmbRotas.FindItem(0, "", "")
        ' The default grouping comes from the stored setting, which CInt must convert to an
        ' integer.
        cmbAgrupamento.FindItem(CInt(moduleGlobal.GetConfig("id_agrupamento_email", Nothing, Nothing, "")), "", "")

        chkHeader.Size = New Size(20, 20) ' Change to your desired size for the header checkbox
        chkHeader.BackColor = Color.Transparent ' Set the background color to transparent
        chkHeader.CheckAlign = ContentAlignment.MiddleCenter
        chkHeader.Text = ""
        chkHeader.Visible = False
        dgvFaturas.Controls.Add(chkHeader)

        ' The comparison is case-insensitive because the login is upper-cased, and the same test
        ' both shows and pre-checks the option.
        chkEmailTeste.Visible = moduleGlobal.vUsuario.LOGIN.ToUpper = "USRTESTE" Or moduleGlobal.vUsuario.LOGIN.ToUpper = "ADMIN"
        chkEmailTeste.Checked = moduleGlobal.vUsuario.LOGIN.ToUpper = "USRTESTE" Or moduleGlobal.vUsuario.LOGIN.ToUpper = "ADMIN"

        AddHandler chkHeader.Click, AddressOf HeaderCheckBox_Click

    End Sub

#Region "Eventos dos controles do formulário"

    'Seleciona o conteúdo do controle quando entra no foco por TAB ou Click
    Private Sub txt_Enter(sender As Object, e As System.EventArgs) Handles txtConta.Enter, txtZona.Enter, txtLivro.Enter
        Try
            With sender
                ' These are late-bound calls on sender, which is typed Object; any failure falls
                ' through to the generic error message.
                .SelectionStart = 0             'Posiciona o cursos no inicio do controle
                .SelectionLength = Len(.Text)   'Seleciona todos os caracteres presentes no controle
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
