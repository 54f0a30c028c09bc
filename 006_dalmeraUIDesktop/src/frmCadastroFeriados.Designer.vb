Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroFeriados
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
    Public WithEvents cmdCancelaCopia As System.Windows.Forms.Button
    Public WithEvents cmdSalvaCopia As System.Windows.Forms.Button
    Public WithEvents dtpAnoCopia As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_3 As System.Windows.Forms.Panel
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.Panel
    Public WithEvents fmeCopia As System.Windows.Forms.Panel
    Public WithEvents cmdCopiar As System.Windows.Forms.Button
    Public WithEvents txtDescricao As System.Windows.Forms.TextBox
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdCancelar As System.Windows.Forms.Button
    Public WithEvents dtpFeriado As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.Panel
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.Panel
    Public WithEvents fmeEditar As System.Windows.Forms.Panel
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdEditar As System.Windows.Forms.Button
    Public WithEvents cmdNovaData As System.Windows.Forms.Button
    Public WithEvents fmeDados As System.Windows.Forms.GroupBox
    Public WithEvents cmdListar As System.Windows.Forms.Button
    Public WithEvents cmbMunicipios As System.Windows.Forms.ComboBox
    Public WithEvents cmbTipoFeriado As System.Windows.Forms.ComboBox
    Public WithEvents dtpAno As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.fmeCopia = New System.Windows.Forms.Panel
        Me._fmeAux_2 = New System.Windows.Forms.Panel
        Me._fmeAux_3 = New System.Windows.Forms.Panel
        Me.cmdCancelaCopia = New System.Windows.Forms.Button
        Me.cmdSalvaCopia = New System.Windows.Forms.Button
        Me.dtpAnoCopia = New System.Windows.Forms.DateTimePicker
        Me._lblAux_7 = New System.Windows.Forms.Label
        Me._lblAux_8 = New System.Windows.Forms.Label
        Me.cmdCopiar = New System.Windows.Forms.Button
        Me.fmeEditar = New System.Windows.Forms.Panel
        Me._fmeAux_0 = New System.Windows.Forms.Panel
        Me._fmeAux_1 = New System.Windows.Forms.Panel
        Me.cmdExcluir = New System.Windows.Forms.Button
        Me.txtDescricao = New System.Windows.Forms.TextBox
        Me.cmdSalvar = New System.Windows.Forms.Button
        Me.cmdCancelar = New System.Windows.Forms.Button
        Me.dtpFeriado = New System.Windows.Forms.DateTimePicker
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdEditar = New System.Windows.Forms.Button
        Me.cmdNovaData = New System.Windows.Forms.Button
        Me.fmeDados = New System.Windows.Forms.GroupBox
        Me.lvwFeriados = New System.Windows.Forms.ListView
        Me.cmdListar = New System.Windows.Forms.Button
        Me.cmbMunicipios = New System.Windows.Forms.ComboBox
        Me.cmbTipoFeriado = New System.Windows.Forms.ComboBox
        Me.dtpAno = New System.Windows.Forms.DateTimePicker
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeCopia.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        Me.fmeEditar.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me.fmeDados.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeCopia
        '
        Me.fmeCopia.BackColor = System.Drawing.Color.White
        Me.fmeCopia.Controls.Add(Me._fmeAux_2)
        Me.fmeCopia.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeCopia.Enabled = False
        Me.fmeCopia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeCopia.Location = New System.Drawing.Point(160, 232)
        Me.fmeCopia.Name = "fmeCopia"
        Me.fmeCopia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeCopia.Size = New System.Drawing.Size(185, 93)
        Me.fmeCopia.TabIndex = 24
        Me.fmeCopia.Visible = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me._fmeAux_2.Controls.Add(Me._fmeAux_3)
        Me._fmeAux_2.Controls.Add(Me._lblAux_8)
        Me._fmeAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(1, 1)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(183, 91)
        Me._fmeAux_2.TabIndex = 25
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.cmdCancelaCopia)
        Me._fmeAux_3.Controls.Add(Me.cmdSalvaCopia)
        Me._fmeAux_3.Controls.Add(Me.dtpAnoCopia)
        Me._fmeAux_3.Controls.Add(Me._lblAux_7)
        Me._fmeAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(3, 21)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(177, 67)
        Me._fmeAux_3.TabIndex = 27
        '
        'cmdCancelaCopia
        '
        Me.cmdCancelaCopia.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelaCopia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelaCopia.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelaCopia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelaCopia.Location = New System.Drawing.Point(88, 32)
        Me.cmdCancelaCopia.Name = "cmdCancelaCopia"
        Me.cmdCancelaCopia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelaCopia.Size = New System.Drawing.Size(81, 28)
        Me.cmdCancelaCopia.TabIndex = 31
        Me.cmdCancelaCopia.Text = "Cancela&r"
        Me.cmdCancelaCopia.UseVisualStyleBackColor = False
        '
        'cmdSalvaCopia
        '
        Me.cmdSalvaCopia.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvaCopia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvaCopia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvaCopia.Location = New System.Drawing.Point(7, 32)
        Me.cmdSalvaCopia.Name = "cmdSalvaCopia"
        Me.cmdSalvaCopia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvaCopia.Size = New System.Drawing.Size(81, 28)
        Me.cmdSalvaCopia.TabIndex = 30
        Me.cmdSalvaCopia.Text = "&OK"
        Me.cmdSalvaCopia.UseVisualStyleBackColor = False
        '
        'dtpAnoCopia
        '
        Me.dtpAnoCopia.CustomFormat = "yyyy"
        Me.dtpAnoCopia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAnoCopia.Location = New System.Drawing.Point(37, 6)
        Me.dtpAnoCopia.Name = "dtpAnoCopia"
        Me.dtpAnoCopia.Size = New System.Drawing.Size(52, 21)
        Me.dtpAnoCopia.TabIndex = 29
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(10, 10)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_7.TabIndex = 28
        Me._lblAux_7.Text = "Ano:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(4, 4)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(106, 13)
        Me._lblAux_8.TabIndex = 26
        Me._lblAux_8.Text = "Copia de Feriados"
        '
        'cmdCopiar
        '
        Me.cmdCopiar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCopiar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopiar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopiar.Location = New System.Drawing.Point(266, 342)
        Me.cmdCopiar.Name = "cmdCopiar"
        Me.cmdCopiar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopiar.Size = New System.Drawing.Size(81, 28)
        Me.cmdCopiar.TabIndex = 12
        Me.cmdCopiar.Text = "&Copiar"
        Me.cmdCopiar.UseVisualStyleBackColor = False
        '
        'fmeEditar
        '
        Me.fmeEditar.BackColor = System.Drawing.Color.White
        Me.fmeEditar.Controls.Add(Me._fmeAux_0)
        Me.fmeEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeEditar.Enabled = False
        Me.fmeEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeEditar.Location = New System.Drawing.Point(21, 97)
        Me.fmeEditar.Name = "fmeEditar"
        Me.fmeEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeEditar.Size = New System.Drawing.Size(406, 115)
        Me.fmeEditar.TabIndex = 14
        Me.fmeEditar.Visible = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me._fmeAux_0.Controls.Add(Me._fmeAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_5)
        Me._fmeAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(1, 1)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(404, 113)
        Me._fmeAux_0.TabIndex = 15
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.cmdExcluir)
        Me._fmeAux_1.Controls.Add(Me.txtDescricao)
        Me._fmeAux_1.Controls.Add(Me.cmdSalvar)
        Me._fmeAux_1.Controls.Add(Me.cmdCancelar)
        Me._fmeAux_1.Controls.Add(Me.dtpFeriado)
        Me._fmeAux_1.Controls.Add(Me._lblAux_4)
        Me._fmeAux_1.Controls.Add(Me._lblAux_3)
        Me._fmeAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(3, 21)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(398, 89)
        Me._fmeAux_1.TabIndex = 17
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(227, 55)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(81, 28)
        Me.cmdExcluir.TabIndex = 24
        Me.cmdExcluir.Text = "E&xcluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'txtDescricao
        '
        Me.txtDescricao.AcceptsReturn = True
        Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao.Location = New System.Drawing.Point(66, 31)
        Me.txtDescricao.MaxLength = 50
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao.Size = New System.Drawing.Size(325, 21)
        Me.txtDescricao.TabIndex = 21
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(146, 55)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(81, 28)
        Me.cmdSalvar.TabIndex = 22
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Location = New System.Drawing.Point(311, 55)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(81, 28)
        Me.cmdCancelar.TabIndex = 23
        Me.cmdCancelar.Text = "Cancela&r"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'dtpFeriado
        '
        Me.dtpFeriado.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFeriado.Location = New System.Drawing.Point(66, 7)
        Me.dtpFeriado.Name = "dtpFeriado"
        Me.dtpFeriado.Size = New System.Drawing.Size(86, 21)
        Me.dtpFeriado.TabIndex = 19
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(10, 34)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(57, 13)
        Me._lblAux_4.TabIndex = 20
        Me._lblAux_4.Text = "Descrição:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(10, 10)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_3.TabIndex = 18
        Me._lblAux_3.Text = "Data:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(4, 4)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(104, 13)
        Me._lblAux_5.TabIndex = 16
        Me._lblAux_5.Text = "Dados do Feriado"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(360, 342)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 28)
        Me.cmdFechar.TabIndex = 13
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdEditar
        '
        Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditar.Location = New System.Drawing.Point(89, 342)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditar.Size = New System.Drawing.Size(81, 28)
        Me.cmdEditar.TabIndex = 10
        Me.cmdEditar.Text = "&Editar"
        Me.cmdEditar.UseVisualStyleBackColor = False
        '
        'cmdNovaData
        '
        Me.cmdNovaData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovaData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovaData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovaData.Location = New System.Drawing.Point(8, 342)
        Me.cmdNovaData.Name = "cmdNovaData"
        Me.cmdNovaData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovaData.Size = New System.Drawing.Size(81, 28)
        Me.cmdNovaData.TabIndex = 9
        Me.cmdNovaData.Text = "&Nova Data"
        Me.cmdNovaData.UseVisualStyleBackColor = False
        '
        'fmeDados
        '
        Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDados.Controls.Add(Me.lvwFeriados)
        Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDados.Location = New System.Drawing.Point(8, 56)
        Me.fmeDados.Name = "fmeDados"
        Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDados.Size = New System.Drawing.Size(433, 281)
        Me.fmeDados.TabIndex = 7
        Me.fmeDados.TabStop = False
        Me.fmeDados.Text = "Feriados Cadastrados"
        '
        'lvwFeriados
        '
        Me.lvwFeriados.BackColor = System.Drawing.SystemColors.Window
        Me.lvwFeriados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwFeriados.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwFeriados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwFeriados.FullRowSelect = True
        Me.lvwFeriados.GridLines = True
        Me.lvwFeriados.HideSelection = False
        Me.lvwFeriados.Location = New System.Drawing.Point(4, 17)
        Me.lvwFeriados.Name = "lvwFeriados"
        Me.lvwFeriados.Size = New System.Drawing.Size(425, 252)
        Me.lvwFeriados.TabIndex = 5
        Me.lvwFeriados.UseCompatibleStateImageBehavior = False
        Me.lvwFeriados.View = System.Windows.Forms.View.Details
        '
        'cmdListar
        '
        Me.cmdListar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListar.Enabled = False
        Me.cmdListar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListar.Location = New System.Drawing.Point(360, 19)
        Me.cmdListar.Name = "cmdListar"
        Me.cmdListar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListar.Size = New System.Drawing.Size(81, 28)
        Me.cmdListar.TabIndex = 6
        Me.cmdListar.Text = "&Listar"
        Me.cmdListar.UseVisualStyleBackColor = False
        '
        'cmbMunicipios
        '
        Me.cmbMunicipios.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMunicipios.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMunicipios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMunicipios.Enabled = False
        Me.cmbMunicipios.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMunicipios.Location = New System.Drawing.Point(104, 24)
        Me.cmbMunicipios.Name = "cmbMunicipios"
        Me.cmbMunicipios.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMunicipios.Size = New System.Drawing.Size(177, 21)
        Me.cmbMunicipios.TabIndex = 3
        '
        'cmbTipoFeriado
        '
        Me.cmbTipoFeriado.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoFeriado.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoFeriado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoFeriado.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoFeriado.Items.AddRange(New Object() {"Federal", "Estadual", "Municipal"})
        Me.cmbTipoFeriado.Location = New System.Drawing.Point(8, 24)
        Me.cmbTipoFeriado.Name = "cmbTipoFeriado"
        Me.cmbTipoFeriado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipoFeriado.Size = New System.Drawing.Size(81, 21)
        Me.cmbTipoFeriado.TabIndex = 1
        '
        'dtpAno
        '
        Me.dtpAno.CustomFormat = "yyyy"
        Me.dtpAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAno.Location = New System.Drawing.Point(296, 24)
        Me.dtpAno.Name = "dtpAno"
        Me.dtpAno.Size = New System.Drawing.Size(52, 21)
        Me.dtpAno.TabIndex = 5
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(296, 8)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_2.TabIndex = 4
        Me._lblAux_2.Text = "Ano:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(104, 8)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_1.TabIndex = 2
        Me._lblAux_1.Text = "Município:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 8)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(85, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Tipo de Feriado:"
        '
        'frmCadastroFeriados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancelaCopia
        Me.ClientSize = New System.Drawing.Size(449, 378)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeCopia)
        Me.Controls.Add(Me.cmdCopiar)
        Me.Controls.Add(Me.fmeEditar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdEditar)
        Me.Controls.Add(Me.cmdNovaData)
        Me.Controls.Add(Me.fmeDados)
        Me.Controls.Add(Me.cmdListar)
        Me.Controls.Add(Me.cmbMunicipios)
        Me.Controls.Add(Me.cmbTipoFeriado)
        Me.Controls.Add(Me.dtpAno)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 23)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(465, 417)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(465, 417)
        Me.Name = "frmCadastroFeriados"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Feriados"
        Me.fmeCopia.ResumeLayout(False)
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_3.PerformLayout()
        Me.fmeEditar.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me.fmeDados.ResumeLayout(False)
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lvwFeriados As System.Windows.Forms.ListView
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
#End Region
End Class
