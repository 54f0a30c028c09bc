<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroClassificacaoTipos
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmdNovo As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents txtDsAtendComClaGru As System.Windows.Forms.TextBox
    Public WithEvents chkSituacaoNaoLigado As System.Windows.Forms.CheckBox
    Public WithEvents chkSituacaoDesativado As System.Windows.Forms.CheckBox
    Public WithEvents chkSituacaoCortado As System.Windows.Forms.CheckBox
    Public WithEvents chkSituacaoDesligado As System.Windows.Forms.CheckBox
    Public WithEvents chkSituacaoLigado As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents chkMedicaoVerifica As System.Windows.Forms.CheckBox
    Public WithEvents chkMedicaoRamal As System.Windows.Forms.CheckBox
    Public WithEvents chkMedicaoMedidor As System.Windows.Forms.CheckBox
    Public WithEvents chkMedicaoCroqui As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents cmbNivelGravidade As System.Windows.Forms.ComboBox
    Public WithEvents txtPrazoHorasNaoUrbano As System.Windows.Forms.TextBox
    Public WithEvents txtPrazoHorasUrbano As System.Windows.Forms.TextBox
    Public WithEvents chkDiasHorasUteis As System.Windows.Forms.CheckBox
    Public WithEvents txtPrazoHorasUrgenteNaoUrbano As System.Windows.Forms.TextBox
    Public WithEvents txtPrazoHorasUrgenteUrbano As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents txtIdAtendComClaGru As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarAtendComClaGru As System.Windows.Forms.Button
    Public WithEvents txtId As System.Windows.Forms.TextBox
    Public WithEvents txtDescricao As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents fmeCadastro As System.Windows.Forms.GroupBox
    Public WithEvents lblSituacao As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroClassificacaoTipos))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdLocalizar = New System.Windows.Forms.Button
		Me.cmdExcluir = New System.Windows.Forms.Button
		Me.cmdNovo = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.fmeCadastro = New System.Windows.Forms.GroupBox
		Me.txtDsAtendComClaGru = New System.Windows.Forms.TextBox
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.chkSituacaoNaoLigado = New System.Windows.Forms.CheckBox
		Me.chkSituacaoDesativado = New System.Windows.Forms.CheckBox
		Me.chkSituacaoCortado = New System.Windows.Forms.CheckBox
		Me.chkSituacaoDesligado = New System.Windows.Forms.CheckBox
		Me.chkSituacaoLigado = New System.Windows.Forms.CheckBox
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.chkMedicaoVerifica = New System.Windows.Forms.CheckBox
		Me.chkMedicaoRamal = New System.Windows.Forms.CheckBox
		Me.chkMedicaoMedidor = New System.Windows.Forms.CheckBox
		Me.chkMedicaoCroqui = New System.Windows.Forms.CheckBox
		Me.cmbNivelGravidade = New System.Windows.Forms.ComboBox
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.txtPrazoHorasNaoUrbano = New System.Windows.Forms.TextBox
		Me.txtPrazoHorasUrbano = New System.Windows.Forms.TextBox
		Me.chkDiasHorasUteis = New System.Windows.Forms.CheckBox
		Me.txtPrazoHorasUrgenteNaoUrbano = New System.Windows.Forms.TextBox
		Me.txtPrazoHorasUrgenteUrbano = New System.Windows.Forms.TextBox
		Me._lblAux_6 = New System.Windows.Forms.Label
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me.txtIdAtendComClaGru = New System.Windows.Forms.TextBox
		Me.cmdLocalizarAtendComClaGru = New System.Windows.Forms.Button
		Me.txtId = New System.Windows.Forms.TextBox
		Me.txtDescricao = New System.Windows.Forms.TextBox
		Me._lblAux_7 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me.lblSituacao = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fmeCadastro.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(76, 4)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 5
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(368, 4)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 4
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdLocalizar
		'
		Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizar.Location = New System.Drawing.Point(222, 4)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
		Me.cmdLocalizar.TabIndex = 3
		Me.cmdLocalizar.Text = "&Localizar"
		Me.cmdLocalizar.UseVisualStyleBackColor = False
		'
		'cmdExcluir
		'
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(149, 4)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 2
		Me.cmdExcluir.Text = "&Excluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		'
		'cmdNovo
		'
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(3, 4)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 1
		Me.cmdNovo.Text = "&Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(295, 4)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
		Me.cmdImprimir.TabIndex = 0
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'fmeCadastro
		'
		Me.fmeCadastro.BackColor = System.Drawing.SystemColors.Control
		Me.fmeCadastro.Controls.Add(Me.txtDsAtendComClaGru)
		Me.fmeCadastro.Controls.Add(Me._fmeAux_1)
		Me.fmeCadastro.Controls.Add(Me._fmeAux_2)
		Me.fmeCadastro.Controls.Add(Me.cmbNivelGravidade)
		Me.fmeCadastro.Controls.Add(Me._fmeAux_0)
		Me.fmeCadastro.Controls.Add(Me.txtIdAtendComClaGru)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarAtendComClaGru)
		Me.fmeCadastro.Controls.Add(Me.txtId)
		Me.fmeCadastro.Controls.Add(Me.txtDescricao)
		Me.fmeCadastro.Controls.Add(Me._lblAux_7)
		Me.fmeCadastro.Controls.Add(Me._lblAux_2)
		Me.fmeCadastro.Controls.Add(Me._lblAux_0)
		Me.fmeCadastro.Controls.Add(Me._lblAux_3)
		Me.fmeCadastro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeCadastro.Location = New System.Drawing.Point(3, 31)
		Me.fmeCadastro.Name = "fmeCadastro"
		Me.fmeCadastro.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeCadastro.Size = New System.Drawing.Size(677, 242)
		Me.fmeCadastro.TabIndex = 6
		Me.fmeCadastro.TabStop = False
		'
		'txtDsAtendComClaGru
		'
		Me.txtDsAtendComClaGru.AcceptsReturn = True
		Me.txtDsAtendComClaGru.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsAtendComClaGru.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsAtendComClaGru.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsAtendComClaGru.Location = New System.Drawing.Point(183, 70)
		Me.txtDsAtendComClaGru.MaxLength = 150
		Me.txtDsAtendComClaGru.Name = "txtDsAtendComClaGru"
		Me.txtDsAtendComClaGru.ReadOnly = True
		Me.txtDsAtendComClaGru.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsAtendComClaGru.Size = New System.Drawing.Size(490, 21)
		Me.txtDsAtendComClaGru.TabIndex = 16
		Me.txtDsAtendComClaGru.TabStop = False
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.chkSituacaoNaoLigado)
		Me._fmeAux_1.Controls.Add(Me.chkSituacaoDesativado)
		Me._fmeAux_1.Controls.Add(Me.chkSituacaoCortado)
		Me._fmeAux_1.Controls.Add(Me.chkSituacaoDesligado)
		Me._fmeAux_1.Controls.Add(Me.chkSituacaoLigado)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(57, 102)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(120, 129)
		Me._fmeAux_1.TabIndex = 17
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Regra Situação U.C."
		'
		'chkSituacaoNaoLigado
		'
		Me.chkSituacaoNaoLigado.BackColor = System.Drawing.SystemColors.Control
		Me.chkSituacaoNaoLigado.Checked = True
		Me.chkSituacaoNaoLigado.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSituacaoNaoLigado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSituacaoNaoLigado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSituacaoNaoLigado.Location = New System.Drawing.Point(18, 104)
		Me.chkSituacaoNaoLigado.Name = "chkSituacaoNaoLigado"
		Me.chkSituacaoNaoLigado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSituacaoNaoLigado.Size = New System.Drawing.Size(99, 18)
		Me.chkSituacaoNaoLigado.TabIndex = 22
		Me.chkSituacaoNaoLigado.Text = "Não Ligado"
		Me.chkSituacaoNaoLigado.UseVisualStyleBackColor = False
		'
		'chkSituacaoDesativado
		'
		Me.chkSituacaoDesativado.BackColor = System.Drawing.SystemColors.Control
		Me.chkSituacaoDesativado.Checked = True
		Me.chkSituacaoDesativado.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSituacaoDesativado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSituacaoDesativado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSituacaoDesativado.Location = New System.Drawing.Point(18, 82)
		Me.chkSituacaoDesativado.Name = "chkSituacaoDesativado"
		Me.chkSituacaoDesativado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSituacaoDesativado.Size = New System.Drawing.Size(99, 15)
		Me.chkSituacaoDesativado.TabIndex = 21
		Me.chkSituacaoDesativado.Text = "Desativado"
		Me.chkSituacaoDesativado.UseVisualStyleBackColor = False
		'
		'chkSituacaoCortado
		'
		Me.chkSituacaoCortado.BackColor = System.Drawing.SystemColors.Control
		Me.chkSituacaoCortado.Checked = True
		Me.chkSituacaoCortado.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSituacaoCortado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSituacaoCortado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSituacaoCortado.Location = New System.Drawing.Point(18, 59)
		Me.chkSituacaoCortado.Name = "chkSituacaoCortado"
		Me.chkSituacaoCortado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSituacaoCortado.Size = New System.Drawing.Size(87, 15)
		Me.chkSituacaoCortado.TabIndex = 20
		Me.chkSituacaoCortado.Text = "Cortado"
		Me.chkSituacaoCortado.UseVisualStyleBackColor = False
		'
		'chkSituacaoDesligado
		'
		Me.chkSituacaoDesligado.BackColor = System.Drawing.SystemColors.Control
		Me.chkSituacaoDesligado.Checked = True
		Me.chkSituacaoDesligado.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSituacaoDesligado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSituacaoDesligado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSituacaoDesligado.Location = New System.Drawing.Point(18, 38)
		Me.chkSituacaoDesligado.Name = "chkSituacaoDesligado"
		Me.chkSituacaoDesligado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSituacaoDesligado.Size = New System.Drawing.Size(99, 15)
		Me.chkSituacaoDesligado.TabIndex = 19
		Me.chkSituacaoDesligado.Text = "Desligado"
		Me.chkSituacaoDesligado.UseVisualStyleBackColor = False
		'
		'chkSituacaoLigado
		'
		Me.chkSituacaoLigado.BackColor = System.Drawing.SystemColors.Control
		Me.chkSituacaoLigado.Checked = True
		Me.chkSituacaoLigado.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSituacaoLigado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSituacaoLigado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSituacaoLigado.Location = New System.Drawing.Point(18, 15)
		Me.chkSituacaoLigado.Name = "chkSituacaoLigado"
		Me.chkSituacaoLigado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSituacaoLigado.Size = New System.Drawing.Size(99, 18)
		Me.chkSituacaoLigado.TabIndex = 18
		Me.chkSituacaoLigado.Text = "Ligado"
		Me.chkSituacaoLigado.UseVisualStyleBackColor = False
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.chkMedicaoVerifica)
		Me._fmeAux_2.Controls.Add(Me.chkMedicaoRamal)
		Me._fmeAux_2.Controls.Add(Me.chkMedicaoMedidor)
		Me._fmeAux_2.Controls.Add(Me.chkMedicaoCroqui)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(478, 102)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(191, 129)
		Me._fmeAux_2.TabIndex = 33
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Regras Medição"
		'
		'chkMedicaoVerifica
		'
		Me.chkMedicaoVerifica.BackColor = System.Drawing.SystemColors.Control
		Me.chkMedicaoVerifica.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMedicaoVerifica.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedicaoVerifica.Location = New System.Drawing.Point(13, 86)
		Me.chkMedicaoVerifica.Name = "chkMedicaoVerifica"
		Me.chkMedicaoVerifica.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMedicaoVerifica.Size = New System.Drawing.Size(126, 15)
		Me.chkMedicaoVerifica.TabIndex = 37
		Me.chkMedicaoVerifica.Text = "Verifica Cad. Medidor"
		Me.chkMedicaoVerifica.UseVisualStyleBackColor = False
		'
		'chkMedicaoRamal
		'
		Me.chkMedicaoRamal.BackColor = System.Drawing.SystemColors.Control
		Me.chkMedicaoRamal.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMedicaoRamal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedicaoRamal.Location = New System.Drawing.Point(13, 65)
		Me.chkMedicaoRamal.Name = "chkMedicaoRamal"
		Me.chkMedicaoRamal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMedicaoRamal.Size = New System.Drawing.Size(126, 15)
		Me.chkMedicaoRamal.TabIndex = 36
		Me.chkMedicaoRamal.Text = "Troca/Instala Ramal"
		Me.chkMedicaoRamal.UseVisualStyleBackColor = False
		'
		'chkMedicaoMedidor
		'
		Me.chkMedicaoMedidor.BackColor = System.Drawing.SystemColors.Control
		Me.chkMedicaoMedidor.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMedicaoMedidor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedicaoMedidor.Location = New System.Drawing.Point(13, 44)
		Me.chkMedicaoMedidor.Name = "chkMedicaoMedidor"
		Me.chkMedicaoMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMedicaoMedidor.Size = New System.Drawing.Size(126, 15)
		Me.chkMedicaoMedidor.TabIndex = 35
		Me.chkMedicaoMedidor.Text = "Troca/Instala Medidor"
		Me.chkMedicaoMedidor.UseVisualStyleBackColor = False
		'
		'chkMedicaoCroqui
		'
		Me.chkMedicaoCroqui.BackColor = System.Drawing.SystemColors.Control
		Me.chkMedicaoCroqui.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMedicaoCroqui.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedicaoCroqui.Location = New System.Drawing.Point(13, 23)
		Me.chkMedicaoCroqui.Name = "chkMedicaoCroqui"
		Me.chkMedicaoCroqui.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMedicaoCroqui.Size = New System.Drawing.Size(161, 15)
		Me.chkMedicaoCroqui.TabIndex = 34
		Me.chkMedicaoCroqui.Text = "Imprime Ficha Medidor/Ramal"
		Me.chkMedicaoCroqui.UseVisualStyleBackColor = False
		'
		'cmbNivelGravidade
		'
		Me.cmbNivelGravidade.BackColor = System.Drawing.SystemColors.Window
		Me.cmbNivelGravidade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbNivelGravidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNivelGravidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbNivelGravidade.Items.AddRange(New Object() {"Baixo", "Normal", "Alto"})
		Me.cmbNivelGravidade.Location = New System.Drawing.Point(606, 41)
		Me.cmbNivelGravidade.Name = "cmbNivelGravidade"
		Me.cmbNivelGravidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbNivelGravidade.Size = New System.Drawing.Size(67, 21)
		Me.cmbNivelGravidade.TabIndex = 12
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.txtPrazoHorasNaoUrbano)
		Me._fmeAux_0.Controls.Add(Me.txtPrazoHorasUrbano)
		Me._fmeAux_0.Controls.Add(Me.chkDiasHorasUteis)
		Me._fmeAux_0.Controls.Add(Me.txtPrazoHorasUrgenteNaoUrbano)
		Me._fmeAux_0.Controls.Add(Me.txtPrazoHorasUrgenteUrbano)
		Me._fmeAux_0.Controls.Add(Me._lblAux_6)
		Me._fmeAux_0.Controls.Add(Me._lblAux_5)
		Me._fmeAux_0.Controls.Add(Me._lblAux_4)
		Me._fmeAux_0.Controls.Add(Me._lblAux_1)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(189, 102)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(277, 129)
		Me._fmeAux_0.TabIndex = 23
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Prazos"
		'
		'txtPrazoHorasNaoUrbano
		'
		Me.txtPrazoHorasNaoUrbano.AcceptsReturn = True
		Me.txtPrazoHorasNaoUrbano.BackColor = System.Drawing.SystemColors.Window
		Me.txtPrazoHorasNaoUrbano.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPrazoHorasNaoUrbano.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrazoHorasNaoUrbano.Location = New System.Drawing.Point(71, 58)
		Me.txtPrazoHorasNaoUrbano.MaxLength = 11
		Me.txtPrazoHorasNaoUrbano.Name = "txtPrazoHorasNaoUrbano"
		Me.txtPrazoHorasNaoUrbano.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPrazoHorasNaoUrbano.Size = New System.Drawing.Size(93, 21)
		Me.txtPrazoHorasNaoUrbano.TabIndex = 30
		Me.txtPrazoHorasNaoUrbano.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtPrazoHorasUrbano
		'
		Me.txtPrazoHorasUrbano.AcceptsReturn = True
		Me.txtPrazoHorasUrbano.BackColor = System.Drawing.SystemColors.Window
		Me.txtPrazoHorasUrbano.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPrazoHorasUrbano.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrazoHorasUrbano.Location = New System.Drawing.Point(71, 27)
		Me.txtPrazoHorasUrbano.MaxLength = 11
		Me.txtPrazoHorasUrbano.Name = "txtPrazoHorasUrbano"
		Me.txtPrazoHorasUrbano.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPrazoHorasUrbano.Size = New System.Drawing.Size(93, 21)
		Me.txtPrazoHorasUrbano.TabIndex = 27
		Me.txtPrazoHorasUrbano.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkDiasHorasUteis
		'
		Me.chkDiasHorasUteis.BackColor = System.Drawing.SystemColors.Control
		Me.chkDiasHorasUteis.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDiasHorasUteis.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDiasHorasUteis.Location = New System.Drawing.Point(71, 86)
		Me.chkDiasHorasUteis.Name = "chkDiasHorasUteis"
		Me.chkDiasHorasUteis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDiasHorasUteis.Size = New System.Drawing.Size(155, 15)
		Me.chkDiasHorasUteis.TabIndex = 32
		Me.chkDiasHorasUteis.Text = "Considerar Dias/Horas Úteis"
		Me.chkDiasHorasUteis.UseVisualStyleBackColor = False
		'
		'txtPrazoHorasUrgenteNaoUrbano
		'
		Me.txtPrazoHorasUrgenteNaoUrbano.AcceptsReturn = True
		Me.txtPrazoHorasUrgenteNaoUrbano.BackColor = System.Drawing.SystemColors.Window
		Me.txtPrazoHorasUrgenteNaoUrbano.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPrazoHorasUrgenteNaoUrbano.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrazoHorasUrgenteNaoUrbano.Location = New System.Drawing.Point(171, 58)
		Me.txtPrazoHorasUrgenteNaoUrbano.MaxLength = 11
		Me.txtPrazoHorasUrgenteNaoUrbano.Name = "txtPrazoHorasUrgenteNaoUrbano"
		Me.txtPrazoHorasUrgenteNaoUrbano.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPrazoHorasUrgenteNaoUrbano.Size = New System.Drawing.Size(93, 21)
		Me.txtPrazoHorasUrgenteNaoUrbano.TabIndex = 31
		Me.txtPrazoHorasUrgenteNaoUrbano.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtPrazoHorasUrgenteUrbano
		'
		Me.txtPrazoHorasUrgenteUrbano.AcceptsReturn = True
		Me.txtPrazoHorasUrgenteUrbano.BackColor = System.Drawing.SystemColors.Window
		Me.txtPrazoHorasUrgenteUrbano.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPrazoHorasUrgenteUrbano.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrazoHorasUrgenteUrbano.Location = New System.Drawing.Point(171, 27)
		Me.txtPrazoHorasUrgenteUrbano.MaxLength = 11
		Me.txtPrazoHorasUrgenteUrbano.Name = "txtPrazoHorasUrgenteUrbano"
		Me.txtPrazoHorasUrgenteUrbano.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPrazoHorasUrgenteUrbano.Size = New System.Drawing.Size(93, 21)
		Me.txtPrazoHorasUrgenteUrbano.TabIndex = 28
		Me.txtPrazoHorasUrgenteUrbano.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_6
		'
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(197, 11)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(50, 13)
		Me._lblAux_6.TabIndex = 25
		Me._lblAux_6.Text = "Urgente:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(99, 11)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_5.TabIndex = 24
		Me._lblAux_5.Text = "Normal:"
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(6, 62)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(68, 13)
		Me._lblAux_4.TabIndex = 29
		Me._lblAux_4.Text = "Não Urbano:"
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(7, 31)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(46, 13)
		Me._lblAux_1.TabIndex = 26
		Me._lblAux_1.Text = "Urbano:"
		'
		'txtIdAtendComClaGru
		'
		Me.txtIdAtendComClaGru.AcceptsReturn = True
		Me.txtIdAtendComClaGru.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdAtendComClaGru.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdAtendComClaGru.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdAtendComClaGru.Location = New System.Drawing.Point(73, 70)
		Me.txtIdAtendComClaGru.MaxLength = 11
		Me.txtIdAtendComClaGru.Name = "txtIdAtendComClaGru"
		Me.txtIdAtendComClaGru.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdAtendComClaGru.Size = New System.Drawing.Size(81, 21)
		Me.txtIdAtendComClaGru.TabIndex = 14
		Me.txtIdAtendComClaGru.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdLocalizarAtendComClaGru
		'
		Me.cmdLocalizarAtendComClaGru.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarAtendComClaGru.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarAtendComClaGru.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarAtendComClaGru.Image = CType(resources.GetObject("cmdLocalizarAtendComClaGru.Image"), System.Drawing.Image)
		Me.cmdLocalizarAtendComClaGru.Location = New System.Drawing.Point(154, 67)
		Me.cmdLocalizarAtendComClaGru.Name = "cmdLocalizarAtendComClaGru"
		Me.cmdLocalizarAtendComClaGru.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarAtendComClaGru.Size = New System.Drawing.Size(29, 27)
		Me.cmdLocalizarAtendComClaGru.TabIndex = 15
		Me.cmdLocalizarAtendComClaGru.TabStop = False
		Me.cmdLocalizarAtendComClaGru.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarAtendComClaGru.UseVisualStyleBackColor = False
		'
		'txtId
		'
		Me.txtId.AcceptsReturn = True
		Me.txtId.BackColor = System.Drawing.SystemColors.Control
		Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtId.Location = New System.Drawing.Point(73, 12)
		Me.txtId.MaxLength = 11
		Me.txtId.Name = "txtId"
		Me.txtId.ReadOnly = True
		Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtId.Size = New System.Drawing.Size(93, 21)
		Me.txtId.TabIndex = 8
		Me.txtId.TabStop = False
		Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDescricao
		'
		Me.txtDescricao.AcceptsReturn = True
		Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
		Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescricao.Location = New System.Drawing.Point(73, 41)
		Me.txtDescricao.MaxLength = 150
		Me.txtDescricao.Multiline = True
		Me.txtDescricao.Name = "txtDescricao"
		Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescricao.Size = New System.Drawing.Size(469, 21)
		Me.txtDescricao.TabIndex = 10
		'
		'_lblAux_7
		'
		Me._lblAux_7.AutoSize = True
		Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(548, 45)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(60, 13)
		Me._lblAux_7.TabIndex = 11
		Me._lblAux_7.Text = "Gravidade:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(9, 73)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(40, 13)
		Me._lblAux_2.TabIndex = 13
		Me._lblAux_2.Text = "Grupo:"
		'
		'_lblAux_0
		'
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(7, 15)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(48, 14)
		Me._lblAux_0.TabIndex = 7
		Me._lblAux_0.Text = "Código:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(7, 44)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(60, 14)
		Me._lblAux_3.TabIndex = 9
		Me._lblAux_3.Text = "Descrição:"
		'
		'lblSituacao
		'
		Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
		Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSituacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSituacao.ForeColor = System.Drawing.Color.Blue
		Me.lblSituacao.Location = New System.Drawing.Point(3, 276)
		Me.lblSituacao.Name = "lblSituacao"
		Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSituacao.Size = New System.Drawing.Size(677, 17)
		Me.lblSituacao.TabIndex = 38
		Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'frmCadastroClassificacaoTipos
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(683, 303)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdLocalizar)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.cmdNovo)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.fmeCadastro)
		Me.Controls.Add(Me.lblSituacao)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(699, 342)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(699, 342)
		Me.Name = "frmCadastroClassificacaoTipos"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Tipos de Classificação"
		Me.fmeCadastro.ResumeLayout(False)
		Me.fmeCadastro.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region
End Class
