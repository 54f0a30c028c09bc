' Implements a WinForms detail dialog for creating or editing one "bandeira" record, which has a
' type, an effective date, a decimal value and an active flag. On load, the form fills the type
' combo box first. Then the presence of Id picks editing or inserting mode, and that choice also
' sets the facade type used for all later reads and writes. Saving asks for confirmation and calls
' either create or update through the CRUD facade factory. The form returns DialogResult.OK only
' when that call reports success.
Imports System.Globalization
Imports dalmera.Domain.Dto.Crud
Imports dalmera.Domain.Enum
Imports dalmera.Domain.Global
Imports dalmera.Domain.Settings
Imports dalmera.Facade.Global

Public Class frmBandeira_Detalhes
    Private tituloFormulario As String = String.Empty
    Private detalheFormulario As String = String.Empty
    ''' <summary>
    ''' Taken from Item3 of ObterModoFormulario in lDefinirModoFormulario, and passed as the facade
    ''' type to lRead, lCreate and lUpdate, so the mode must be set before any of them runs.
    ''' </summary>
    Private facadeFormulario As Type
    Private resultDialog As DialogResult
    Private mensagemForm As EMensagemForm
    Private mensagem As String = String.Empty
    Private mensagemTecnica As String = String.Empty
    ''' <summary>
    ''' A non-Nothing value switches both Load and btnSalvar_Click to the edit path.
    ''' </summary>
    Private _Id As Integer?
#Region "Propriedades"
    Public Property Id As Integer?
        Get
            Return _Id
        End Get
        Set(value As Integer?)
            _Id = value
        End Set
    End Property
#End Region

#Region "Eventos"
    ''' <summary>
    ''' Order matters here: the combo is bound before lPreencherCampos assigns SelectedValue, and
    ''' lDefinirModoFormulario runs lClear and sets facadeFormulario before the read and the field
    ''' fill.
    ''' </summary>
    Private Sub frmBandeira_Detalhes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lPreencherComboBox()
        If Me.Id IsNot Nothing Then
            lDefinirModoFormulario(EModoFormulario.Editando)
            Dim vResult As Object = lRead($"WHERE b.ID = {Me.Id}", String.Empty)

            ' The result is late-bound as Object, so Result, Message and Data are resolved at run
            ' time; a failed read shows the message and closes the form.
            If vResult.Result = False Then
                MessageBox.Show($"{vResult.Message}",
                                "Informação",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Return
            End If

            Dim vBandeiras As List(Of BandeirasReadResultDto) =
                vResult.Data

            lPreencherCampos(vBandeiras.FirstOrDefault())
        Else
            lDefinirModoFormulario(EModoFormulario.Inserindo)
        End If
    End Sub
    ''' <summary>
    ''' Normalises the text to pt-BR two-decimal form on leaving the box, e.g. "1234,5" becomes
    ''' "1.234,50"; unparsable or empty text becomes "0,00".
    ''' </summary>
    Private Sub txtValor_Leave(sender As Object, e As EventArgs) Handles txtValor.Leave
        Dim vValor As Decimal
        If Decimal.TryParse(txtValor.Text, NumberStyles.Any, CultureInfo.GetCultureInfo("pt-BR"), vValor) Then
            txtValor.Text = vValor.ToString("N2", CultureInfo.GetCultureInfo("pt-BR"))
        Else
            txtValor.Text = "0,00"
        End If
    End Sub
    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        ' Only digits, the comma decimal separator and Backspace get through; any other key is
        ' swallowed.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
        ' Blocks a second comma, so at most one decimal separator is typed.
        If e.KeyChar = "," AndAlso txtValor.Text.Contains(",") Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Shared by the close and cancel buttons; the form closes only when the user answers Yes, and
    ''' DialogResult is left unset.
    ''' </summary>
    Private Sub btnCancel_Close_Click(sender As Object, e As EventArgs) Handles btnFechar.Click, btnCancelar.Click
        mensagemForm = EMensagemForm.Cancelando
        Dim resultMensagem As Object = MensagemFormExtensions.ObterMensagens(mensagemForm)

        mensagem = resultMensagem.Item1
        mensagemTecnica = resultMensagem.Item2

        resultDialog = MessageBox.Show(mensagem,
                                       "Informação",
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If resultDialog <> DialogResult.Yes Then
            Return
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Id decides between update and insert. If the user answers No or the facade reports failure,
    ''' salvo stays False and the form stays open for corrections.
    ''' </summary>
    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Dim salvo As Boolean = False
        If Me.Id IsNot Nothing Then
            mensagemForm = EMensagemForm.ModoEdicao
            Dim resultMensagem As Object = MensagemFormExtensions.ObterMensagens(mensagemForm)

            mensagem = resultMensagem.Item1
            mensagemTecnica = resultMensagem.Item2

            resultDialog = MessageBox.Show(mensagem,
                                           "Confirmação de Alteração",
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If resultDialog = DialogResult.Yes Then
                salvo = lUpdate()
            End If
        Else
            mensagemForm = EMensagemForm.ModoInclusao
            Dim resultMensagem As Object = MensagemFormExtensions.ObterMensagens(mensagemForm)

            mensagem = resultMensagem.Item1
            mensagemTecnica = resultMensagem.Item2

            resultDialog = MessageBox.Show(mensagem,
                                           "Confirmação de Inserção",
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If resultDialog = DialogResult.Yes Then
                salvo = lCreate()
            End If
        End If
        If Not salvo Then
            Return
        End If
        ' Setting OK only after a successful save lets the caller tell a real change from a
        ' cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
#End Region

#Region "Métodos"
    Private Sub lClear()
        Me.cmbTipoBandeira.SelectedIndex = -1
        Me.dtVigencia.Value = DateTime.Now
        Me.txtValor.Text = "0,00"
        Me.chkAtivo.Checked = False
    End Sub
    ''' <summary>
    ''' Item1 of the mode result gives both the title label and the window caption; lClear then
    ''' resets the inputs.
    ''' </summary>
    Private Sub lDefinirModoFormulario(modoFormulario As EModoFormulario)
        Dim modoResultado As Object = ModoFormularioExtensions.ObterModoFormulario(modoFormulario)
        tituloFormulario = modoResultado.Item1
        detalheFormulario = modoResultado.Item2
        facadeFormulario = modoResultado.Item3

        Me.lblTitulo.Text = tituloFormulario
        Me.Text = tituloFormulario

        Me.lClear()
    End Sub
    Private Sub lPreencherCampos(dto As BandeirasReadResultDto)
        Me.cmbTipoBandeira.SelectedValue = dto.IdTipoBandeira
        Me.dtVigencia.Value = dto.Vigencia.Value
        ' Uses the plain decimal-to-string conversion, not the N2 pt-BR format applied in
        ' txtValor_Leave.
        Me.txtValor.Text = Convert.ToString(dto.Valor)
        ' Any Situacao other than exactly "Ativo" leaves the box unchecked; lCreate and lUpdate
        ' write back only "Ativo" or "Inativo".
        Me.chkAtivo.Checked = IIf(dto.Situacao = "Ativo", True, False)
    End Sub
    Private Sub lPreencherComboBox()
        ' Loads the full list of types, with no filter and no ordering, for the current company
        ' code; the combo shows Descricao and stores Id.
        Dim vResult As Object =
            FacadeFactory.CrudFacadeFactory.Read(
                GetType(Domain.Interfaces.Facade.Crud.ITipoBandeirasFacade),
                Convert.ToString(Env.GetInstance().SiglaEmpresa),
                String.Empty, String.Empty)

        cmbTipoBandeira.DataSource = vResult.Data
        cmbTipoBandeira.DisplayMember = "Descricao"
        cmbTipoBandeira.ValueMember = "Id"
    End Sub
    Private Function lCreate() As Boolean
        ' The DTO is built straight from the controls: SelectedValue is converted to an integer
        ' type id, and the current user's code fills IdUsuarios.
        Dim dto As New BandeirasCreateResponseDto() With {
            .IdTipoBandeira = Convert.ToInt32(cmbTipoBandeira.SelectedValue),
            .Vigencia = dtVigencia.Value,
            .Valor = Convert.ToDecimal(txtValor.Text),
            .Situacao = If(Me.chkAtivo.Checked = True, "Ativo", "Inativo"),
            .IdUsuarios = Convert.ToInt32(Env.GetInstance().CodigoUsuario)}

        Dim vResult As Object =
            FacadeFactory.CrudFacadeFactory.Create(
                Me.facadeFormulario,
                Convert.ToString(Env.GetInstance().SiglaEmpresa),
                dto)

        ' The facade's message is shown whether or not it succeeded, and its Result becomes the
        ' return value checked by btnSalvar_Click.
        MessageBox.Show($"{vResult.Message}",
                        "Informação",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return CBool(vResult.Result)
    End Function
    ''' <summary>
    ''' Passes the WHERE and ORDER BY text through unchanged and returns the facade's raw result
    ''' object.
    ''' </summary>
    Private Function lRead(vWhere As String, vOrderBy As String) As Object
        Dim vResult As Object =
            FacadeFactory.CrudFacadeFactory.Read(
                Me.facadeFormulario,
                Convert.ToString(Env.GetInstance().SiglaEmpresa),
                vWhere, vOrderBy)

        Return vResult
    End Function
    Private Function lUpdate() As Boolean
        ' Matches lCreate except that it carries Id, so the record edited is the one loaded in
        ' Load.
        Dim dto As New BandeirasUpdateResponseDto() With {
            .Id = Me.Id.Value,
            .IdTipoBandeira = Convert.ToInt32(cmbTipoBandeira.SelectedValue),
            .Vigencia = dtVigencia.Value,
            .Valor = Convert.ToDecimal(txtValor.Text),
            .Situacao = If(Me.chkAtivo.Checked = True, "Ativo", "Inativo"),
            .IdUsuarios = Convert.ToInt32(Env.GetInstance().CodigoUsuario)}

        Dim vResult As Object =
            FacadeFactory.CrudFacadeFactory.Update(
                Me.facadeFormulario,
                Convert.ToString(Env.GetInstance().SiglaEmpresa),
                dto)

        MessageBox.Show($"{vResult.Message}",
                        "Informação",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return CBool(vResult.Result)
    End Function
#End Region


End Class
