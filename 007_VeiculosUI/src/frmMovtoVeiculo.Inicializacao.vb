' Sets up the vehicle-movement screen and handles its basic actions. The constructor stores the OS
' protocol, sub-protocol, grid, seccionador data and movement id passed in by the caller. The Load
' handler then uses them to find the movement linked to that OS, load it, and show the OS data.
' Field initialisers turn the "ano_mes" setting into the first and last day of that month. The
' buttons clear, lock or unlock the fields, or send the record to frmInutilizacao with the name of
' the public Inutilizar method.
Imports ADODB
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Modulos.modPesquisa

Partial Public Class frmMovtoVeiculo
    Inherits System.Windows.Forms.Form

    Private tipo_pesquisa As Integer = 0
    Private gDescricao As String = ""


    ''' <summary>
    ''' Read once when the form is created, so the month is fixed for the life of this form.
    ''' </summary>
    Private mes_ano As String = classPrincipal.GetConfig("ano_mes", Nothing, classPrincipal.strBD_Veiculos, "")
    ''' <summary>
    ''' Characters 1-4 are taken as the year and 5-6 as the month, giving text in "MM/YYYY" order.
    ''' </summary>
    Private str_mes_ano As String = Mid(mes_ano, 5, 2) & "/" & Mid(mes_ano, 1, 4)
    ''' <summary>
    ''' Prefixing "01/" gives day/month/year text for the first of the month, which
    ''' Convert.ToDateTime parses with the current culture.
    ''' </summary>
    Private dt_incio As Date = Convert.ToDateTime("01/" & str_mes_ano)
    ''' <summary>
    ''' Going forward one month and back one day gives the month's last day, so 28, 29, 30 and
    ''' 31-day months all come out right.
    ''' </summary>
    Private dt_fim As Date = dt_incio.AddMonths(1).AddDays(-1)

    'Protocolo da OS (parâmetro vindo do form que abriu essa Tela)
    Private protocolo As Double = 0
    Private sub_protocolo As Integer = 0

    'Seccionador

    'Movimentação que está sendo editada
    Private id_movimentacao As Integer = 0


    ''' <summary>
    ''' Sub-protocol and movement id arrive as Double and are converted implicitly into the Integer
    ''' fields. InitializeComponent runs first so the controls exist before any setup that touches
    ''' them.
    ''' </summary>
    Public Sub New(ByVal pProtocolo As Double, pSub_Protocolo As Double, Optional pdtgResultado As DataGridView = Nothing, Optional ByVal pSeccionador As String = "", Optional ByVal pProtocolos_Os_Seccionador As String = "", Optional telaConclusao As Boolean = False, Optional idMovimentacao As Double = 0)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        protocolo = pProtocolo
        sub_protocolo = pSub_Protocolo
        dtgResultado = pdtgResultado
        Seccionador = pSeccionador
        Subprotocolos_Seccionador = pProtocolos_Os_Seccionador

        tela_Conclusao = telaConclusao

        id_movimentacao = idMovimentacao

    End Sub

    ''' <summary>
    ''' One flag drives both buttons and both groups. Only txtCodigo in the header stays enabled, so
    ''' it remains usable while everything else is locked.
    ''' </summary>
    Private Sub BloquearCampos(ByVal pBloquear As Boolean)
        btSalvar.Enabled = Not pBloquear
        btInutilizar.Enabled = Not pBloquear

        'Campos:
        Dim ctrl As Control

        'Cabeçalho
        For Each ctrl In grpLancto.Controls
            If Not ctrl.Name = "txtCodigo" Then
                ctrl.Enabled = Not pBloquear
            End If
        Next

        'Tripulantes
        For Each ctrl In grpColaborador.Controls
            ctrl.Enabled = Not pBloquear
        Next

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After clearing and unlocking, the OS data is reloaded when a protocol was given, so a new
    ''' record still shows the OS it belongs to.
    ''' </summary>
    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        classPrincipal.LimparForm(Me)
        DestravarCampos(True)
        BloquearCampos(False)
        lblImageStatus.Image = il.Images.Item(2)
        lblStatus.Text = "Editável"
        chkODD.Checked = False
        chkODD.Visible = False

        If protocolo > 0 Then
            LocalizarOSMelreLia(protocolo, sub_protocolo)

        End If

    End Sub


    ''' <summary>
    ''' Each item reads as the id padded to three digits plus the description; for example, id 7
    ''' becomes "007 - " followed by its description.
    ''' </summary>
    Private Sub CarregarComboMotivo()
        Dim qrySelect As String
        Dim rst As New Recordset
        Dim item As String
        Dim valor As Object

        qrySelect = "SELECT `id`, `descricao` " & _
                    "FROM " & strBD_Veiculos & ".`motivo_saida` " & _
                    "ORDER BY `id` ASC"

        cmbMotivoSaida.Items.Clear()

        If Consultar(qrySelect, rst, True, True) Then
            If rst.RecordCount > 0 Then
                Do While Not rst.EOF

                    item = Format(rst.Fields("id").Value, "000") & " - "
                    valor = rst.Fields("descricao").Value

                    cmbMotivoSaida.Items.Add(item & valor)

                    rst.MoveNext()
                Loop
            End If

            ' Closed only when the query succeeded.
            rst.Close()
        End If
    End Sub

    ''' <summary>
    ''' The check runs only when a record code is loaded. If the user declines to save a changed
    ''' description, a history entry records that instead.
    ''' </summary>
    Private Sub frmMovtoVeiculo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Verificar se há alterações feitas e não salvas
        'pendentes:
        If txtCodigoPrincipal.Text.Length > 0 Then

            If gDescricao <> txtDescricao.Text Then
                If MsgBox("O campo Descrição sofreu alterações mas o registro não foi salvo." & vbCrLf & vbCrLf & _
                          "Deseja salvar antes de sair?", vbQuestion + vbYesNo, "Atenção") = MsgBoxResult.Yes Then
                    Salvar(False)
                Else
                    AddHistorico(txtCodigoPrincipal.Text, "CAMPO DESCRIÇÃO SOFREU ALTERAÇÕES, USUÁRIO FECHOU SEM SALVAR")
                End If
            End If

        End If

    End Sub

    Private Sub frmMovtoVeiculo_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True

            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Although named btExcluir, this handles btInutilizar. The dialog receives this form, type "V"
    ''' and the method name "Inutilizar".
    ''' </summary>
    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btInutilizar.Click
        If Not txtCodigoPrincipal.Text = "" Then
            If MsgBox("Deseja Inutilizar o documento selecionado?" & vbCrLf & vbCrLf & "Atenção: Esse processo é irreversível.", vbYesNo + vbQuestion, "Inutilizar Documento") = vbYes Then
                Dim frmInutilizacao As New frmInutilizacao
                frmInutilizacao.id_docto = txtCodigoPrincipal.Text
                frmInutilizacao.form_origem = Me
                frmInutilizacao.tipo_docto = "V"
                frmInutilizacao.metodo_origem = "Inutilizar"
                frmInutilizacao.ShowDialog(Me)
            End If
        End If
    End Sub

    Public Sub Inutilizar()
        Dim qryUpdate As String = ""
        Dim rst As New Recordset


        ' The code is read before anything else because LimparForm later empties this text box.
        ' Formatting with "00000" turns 42 into "00042".
        Dim cod As Double = txtCodigoPrincipal.Text
        ' The tracking entry is written before the UPDATE, so it is logged whatever the UPDATE
        ' returns.
        classPrincipal.GravaRastreamento("Movto de Veículos N.º " & Format(cod, "00000") & " inutilizado.")

        ' The row is kept and only stamped with a cancellation time.
        qryUpdate = "UPDATE " & classPrincipal.strBD_Veiculos & ".`movto_veiculo` SET "
        qryUpdate &= "`data_cancelamento` = CURRENT_TIMESTAMP() "
        qryUpdate &= "WHERE `id` = " & cod & " "

        If classMySQL.Executar(qryUpdate, True, True, 0) Then
            classPrincipal.LimparForm(Me)

            ' Runs only when the UPDATE succeeded.
            AddHistorico(cod, "INUTILIZADO/CANCELADO")
        End If

    End Sub

    Private Sub frmMovtoVeiculo_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim colaborador_id As Integer
        Dim qrySelect As String
        Dim rst As New Recordset

        txtCodigoPrincipal.Text = ""

        CarregarComboMotivo()

        ' The internal code fields are shown only to the "admin" login.
        txtCodigoPrincipal.Visible = usuario.login = "admin"
        txtCodigoPrincipalColaborador.Visible = usuario.login = "admin"
        txtCodigoMovto_OS.Visible = usuario.login = "admin"

        'Verificar se o parâmetro protocolo tem valor maior que 0
        'e preencher a Tela
        If protocolo > 0 Then
            '
            'Verificar se já há movtoVeiculo para essa OS e localizar a Movto de Veiculo (se houver)
            '
            qrySelect = "SELECT `id_movto_veiculo` " & _
                        "FROM " & strBD_Veiculos & ".`movto_veiculo_os` " & _
                        "WHERE `protocolo` = " & protocolo & " AND `sub_protocolo` = " & sub_protocolo & " AND `id_movto_veiculo` = " & id_movimentacao

            ' The match also requires id_movto_veiculo to equal the id given to the constructor.
            ' With the default 0, only rows stored with id 0 match.
            If Consultar(qrySelect, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    ' Despite its name, colaborador_id holds the movement id. It stays 0 when no
                    ' row is found, which skips Localizar.
                    colaborador_id = rst.Fields("id_movto_veiculo").Value.ToString()
                End If
            End If

            rst.Close()

            '
            'Localizar a Movimentação
            '
            If colaborador_id > 0 Then
                Localizar(colaborador_id)
            End If

            '
            'Exibir os dados da OS
            '
            LocalizarOSMelreLia(protocolo, sub_protocolo)

        End If

    End Sub

    Private Sub txtCodigo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoVeiculo.GotFocus
        txtCodigoVeiculo.SelectAll()
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoVeiculo.KeyDown
        If e.KeyCode = Keys.F3 Then
            ' F3 opens the vehicle search limited to active vehicles and passes
            ' "LocalizarVeiculoID" as the method name.
            PesquisarVeiculo(Me, "LocalizarVeiculoID", "`ativo` = 1")
        ElseIf e.KeyCode = Keys.Enter And Not txtCodigoVeiculo.Text.Length = 0 Then
            ' Enter looks up the typed code directly, and only when the box is not empty.
            LocalizarVeiculoID(Convert.ToDouble(txtCodigoVeiculo.Text))
        End If
    End Sub

End Class
