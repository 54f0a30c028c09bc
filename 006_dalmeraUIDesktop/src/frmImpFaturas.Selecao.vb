' Sets up and validates the filter choices of a form whose OK button, cmdOK, acts on a billing
' month plus route, due-date, tariff-group and class lists and account, book, zone and note-number
' fields. The constructor stores six values in the _MelreLia fields, and the Load handler reads
' them. A non-empty note number makes the form fill its own options, copy company settings into
' global variables, click cmdOK and then end the program, so the run needs no user. With an empty
' number the form stays open for manual selection. The four list views share a select-all rule on
' item 0, and the numeric text boxes share a digits-only key filter, with zero padding when focus
' leaves the account, book and zone boxes.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports dalmera.SuiteClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.UI.Desktop.Helper.APIUnidadeWS
Imports dalmera.UI.Desktop.classAPIGerarFaturas
Imports dalmera.UI.Desktop.Helper
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmImpFaturas
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' These controls are declared WithEvents so that Handles clauses can bind to them; the Load
	''' handler sets chkFaturaEmail from the email argument.
	''' </summary>
	Public WithEvents chkFaturaEmail As System.Windows.Forms.CheckBox
	Public WithEvents fmeFiltros As System.Windows.Forms.GroupBox
	Public WithEvents chkImprimirFaturaBoleto As System.Windows.Forms.CheckBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents chkEnviarFaturaEmail As System.Windows.Forms.CheckBox
	Public WithEvents chkFaturaReaviso As System.Windows.Forms.CheckBox
	Public WithEvents chkFaturaIndividualPDF As System.Windows.Forms.CheckBox
	Public WithEvents chk_Reaviso As System.Windows.Forms.CheckBox
	Public WithEvents grpFaturaMobile As System.Windows.Forms.GroupBox

    Dim blNaoHabilita As Boolean
    Dim idClasse As String
    Dim blnPrimeiro As Boolean

    'Link Center


    Public Sub New(numNF As String,grupoUC As String,mesano As String,email As String, microgeracao As String,microgeracaodistribuida As String )
        ' Keep the base constructor and InitializeComponent first: the controls must exist before
        ' Load reads or sets any of them.
        MyBase.New()
        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' The values are only stored here and read in Load. An empty numNF is what keeps the
            ' form in interactive mode.
            numNF_MelreLia = numNF
            grp_MelreLia = grupoUC
            mesAno_MelreLia = mesano
            email_MelreLia = email
            ' Note the different encodings. Load treats microgeracao as set only when it equals
            ' the text "True", but microgeracaodistribuida only when it equals "1".
            microGeracao_MelreLia = microgeracao

            microGeracaoDistribuida_MelreLia = microgeracaodistribuida


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Order matters here. The month and list setup run first, then the frames are enabled to match
    ''' their option buttons, then the classes and combo are filled. The automatic run happens only
    ''' after that, because it sets controls that those steps have already built.
    ''' </summary>
    Private Sub frmImpFaturas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The instance is linked back to this form only at the end of the interactive path. The
        ' automatic path ends the program before that line.
        Dim api As classAPIGerarFaturas = New classAPIGerarFaturas()

        Try
            strUsuarioGeradorFatura = String.Empty
            Dim strMesAno As String
            ' A configured value of "-1" or an empty string falls back to the current month,
            ' formatted as MM/yyyy.
            strMesAno = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            If strMesAno = "-1" Or strMesAno = String.Empty Then
                strMesAno = Format(Date.Now, "MM/yyyy")
            End If
            ' Prefixing "01/" turns an MM/yyyy value into the first day of that month. The
            ' resulting dd/MM/yyyy string is converted back to a Date implicitly, so the result
            ' depends on the current culture reading day before month.
            dtpMesAno.Value = Convert.ToDateTime("01/" & strMesAno).ToString("dd/MM/yyyy")
            istrGrupo = "A"
            Call IniciaListaVisao()
            SetaStatusFrame(fmeSelecao, opbSelecao.Checked)
            SetaStatusFrame(fmeZLC, opbZLC.Checked)
            SetaStatusFrame(fmeFatura, opbFatura.Checked)
            CarregaClasses(lsvClasses)

            Call PreencherComboBox()
            ' Setting index 0 requires the combo to hold at least one item, otherwise it throws.
            ' Any such error is caught and only the generic message is shown.
            cmbFilterEndereco.SelectedIndex = 0

            If numNF_MelreLia <> "" Then
                ' Any grupoUC other than "A" selects group B, including an empty value.
                If grp_MelreLia = "A" Then
                    opbGrupoA.Checked = True
                Else
                    opbGrupoB.Checked = True
                End If
                ' Only the exact value "N" clears the e-mail option; every other value, including
                ' an empty one, checks it.
                If email_MelreLia = "N" Then
                    Me.chkFaturaEmail.Checked = False
                Else
                    Me.chkFaturaEmail.Checked = True

                End If
                If microGeracao_MelreLia = "True" Then
                    Me.chkSomenteMicroGeracao.Checked = True
                Else
                    Me.chkSomenteMicroGeracao.Checked = False
                End If

                If microGeracaoDistribuida_MelreLia = "1" Then
                    Me.chkSomenteMGDistribuida.Checked = True
                Else
                    Me.chkSomenteMGDistribuida.Checked = False
                End If

                ' The stored text is converted implicitly to a Date, so mesano must be in a form
                ' the current culture can parse.
                dtpMesAno.Value = mesAno_MelreLia

                ' Selecting the invoice option before filling txtNumNf makes cmdOK work on a
                ' single note number rather than on the other filter frames.
                opbFatura.Checked = True

                txtNumNf.Text = numNF_MelreLia
                gstrReaviso_na_fatura = "S"
                ' These company settings go into global variables before cmdOK is clicked, so the
                ' code that click runs can read them.
                gstrEmpresa_Nome = GetConfig("empresa.nome", Nothing, Nothing, "")
                gstrEmpresa_Sigla = GetConfig("empresa.sigla", Nothing, Nothing, "")
                gstrEmpresa_CNPJ = GetConfig("empresa.cnpj", Nothing, Nothing, "")
                gstrEmpresa_Endereco = GetConfig("empresa.endereco", Nothing, Nothing, "")
                gstrEmpresa_Cidade = GetConfig("empresa.municipio", Nothing, Nothing, "")
                gstrEmpresa_UF = GetConfig("empresa.uf", Nothing, Nothing, "")
                gstrEmpresa_0800 = GetConfig("empresa.0800", Nothing, Nothing, "")
                gstrEmpresa_Fone = GetConfig("empresa.fone", Nothing, Nothing, "")

                ' PerformClick runs the cmdOK Click handler synchronously. The End statement after
                ' it then terminates the whole application, so a caller that passes a note number
                ' gets a single automatic run with no form left open.
                cmdOK.PerformClick()
                End
            End If

            api.frmImpFaturas = Me

        Catch ex As Exception
            ' Every handler in this form reports failures the same way, with a fixed message. The
            ' exception details are not shown.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Item 0 is taken as the select-all entry. Clicking it unchecks every item if it was checked
    ''' and checks every item if it was not. Clicking any other item clears item 0 and toggles that
    ''' item. For example, with all items checked, clicking one route leaves that route and item 0
    ''' unchecked and the rest still checked.
    ''' </summary>
    Private Sub lvsRota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvsRota.Click

        Try

            If lvsRota.Items.Count > 0 Then
                ' FocusedItem is read without a null check. If it is Nothing, the resulting
                ' exception lands in the catch below.
                If lvsRota.FocusedItem.Text.ToString = "Todas as rotas" Then
                    If lvsRota.FocusedItem.Checked = True Then
                        CheckAllListView(lvsRota, False)
                    ElseIf lvsRota.FocusedItem.Checked = False Then
                        CheckAllListView(lvsRota, True)
                    End If
                Else
                    If lvsRota.FocusedItem.Checked = False Then
                        lvsRota.Items(0).Checked = False
                        lvsRota.FocusedItem.Checked = True
                    Else
                        lvsRota.Items(0).Checked = False
                        lvsRota.FocusedItem.Checked = False
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lvsVenc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvsVenc.Click

        Try

            If lvsVenc.Items.Count > 0 Then
                If lvsVenc.FocusedItem.Text.ToString = "Todos os vencimentos" Then
                    If lvsVenc.FocusedItem.Checked = True Then
                        CheckAllListView(lvsVenc, False)
                    ElseIf lvsVenc.FocusedItem.Checked = False Then
                        CheckAllListView(lvsVenc, True)
                    End If
                Else
                    If lvsVenc.FocusedItem.Checked = False Then
                        lvsVenc.Items(0).Checked = False
                        lvsVenc.FocusedItem.Checked = True
                    Else
                        lvsVenc.Items(0).Checked = False
                        lvsVenc.FocusedItem.Checked = False
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lvsTarifas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvsTarifas.Click

        Try

            If lvsTarifas.Items.Count > 0 Then
                If lvsTarifas.FocusedItem.Text.ToString = "Todos os grupos" Then
                    If lvsTarifas.FocusedItem.Checked = True Then
                        CheckAllListView(lvsTarifas, False)
                    ElseIf lvsTarifas.FocusedItem.Checked = False Then
                        CheckAllListView(lvsTarifas, True)
                    End If
                Else
                    If lvsTarifas.FocusedItem.Checked = False Then
                        lvsTarifas.Items(0).Checked = False
                        lvsTarifas.FocusedItem.Checked = True
                    Else
                        lvsTarifas.Items(0).Checked = False
                        lvsTarifas.FocusedItem.Checked = False
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same select-all rule for the class list, keyed on the "Marcar Todas" text. It depends on
    ''' CarregaClasses having placed that entry at index 0.
    ''' </summary>
    Private Sub lsvClasses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvClasses.Click

        Try

            If lsvClasses.Items.Count > 0 Then
                If lsvClasses.FocusedItem.Text.ToString = "Marcar Todas" Then
                    If lsvClasses.FocusedItem.Checked = True Then
                        CheckAllListView(lsvClasses, False)
                    ElseIf lsvClasses.FocusedItem.Checked = False Then
                        CheckAllListView(lsvClasses, True)
                    End If
                Else
                    If lsvClasses.FocusedItem.Checked = False Then
                        lsvClasses.Items(0).Checked = False
                        lsvClasses.FocusedItem.Checked = True
                    Else
                        lsvClasses.Items(0).Checked = False
                        lsvClasses.FocusedItem.Checked = False
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter

        Try
            ' Selecting the whole text on entry means the first keystroke replaces the old value
            ' instead of appending to it.
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps only digits and backspace. For example, "7" (code 55) passes, backspace (8) passes,
    ''' and "a" (97) is set to code 0 and marked Handled, so the box never receives it. Pasted text
    ''' does not raise KeyPress and is not filtered here.
    ''' </summary>
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Const vbKeyBack As Short = 8

        Try
            If Not (KeyAscii = vbKeyBack) And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave

        Try
            With txtConta
                ' Pads to at least six digits, so "42" becomes "000042". Longer numbers keep all
                ' their digits, so "1234567" stays as it is.
                .Text = VB6.Format(.Text, "000000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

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

    ''' <summary>
    ''' Same digits-and-backspace filter as the account box.
    ''' </summary>
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Const vbKeyBack As Short = 8

        Try
            If Not (KeyAscii = vbKeyBack) And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave

        Try
            With txtLivro
                ' Pads the book number to two digits, so "5" becomes "05".
                .Text = VB6.Format(.Text, "00")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The note-number fields use the same filter but have no Leave handler here, so they are not
    ''' padded.
    ''' </summary>
    Private Sub txtNumNf_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumNf.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Const vbKeyBack As Short = 8

        Try
            If Not (KeyAscii = vbKeyBack) And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtNumNfFim_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumNfFim.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Const vbKeyBack As Short = 8

        Try
            If Not (KeyAscii = vbKeyBack) And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtNumNfIni_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumNfIni.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Const vbKeyBack As Short = 8

        Try
            If Not (KeyAscii = vbKeyBack) And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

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
    ''' Same digits-and-backspace filter as the account box.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Const vbKeyBack As Short = 8

        Try
            If Not (KeyAscii = vbKeyBack) And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave

        Try
            With txtZona
                ' Pads the zone to three digits, so "7" becomes "007".
                .Text = VB6.Format(.Text, "000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the option is selected and when it is cleared. The check on
    ''' Checked makes LigDesPorFatura run only on selection, and reading Checked through eventSender
    ''' relies on late binding.
    ''' </summary>
    Private Sub opbAvulsa_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbAvulsa.CheckedChanged

        Try
            If eventSender.Checked Then
                Call LigDesPorFatura()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
