<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportaRelatorios
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportaRelatorios))
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.Grupo9 = New System.Windows.Forms.GroupBox()
    Me.optNaoPAgo = New System.Windows.Forms.RadioButton()
    Me.optNaoFaturado = New System.Windows.Forms.RadioButton()
    Me.grupo8 = New System.Windows.Forms.GroupBox()
    Me.opbSomenteMGNaoSefaz = New System.Windows.Forms.RadioButton()
    Me.opbsefaz = New System.Windows.Forms.RadioButton()
    Me.opbTodas = New System.Windows.Forms.RadioButton()
    Me.grupo7 = New System.Windows.Forms.GroupBox()
    Me.chkarredacao = New System.Windows.Forms.CheckBox()
    Me.grupo6 = New System.Windows.Forms.GroupBox()
    Me.opbNassoc = New System.Windows.Forms.RadioButton()
    Me.opbAssoc = New System.Windows.Forms.RadioButton()
    Me.opbtodosAssoc = New System.Windows.Forms.RadioButton()
    Me.grupo3 = New System.Windows.Forms.GroupBox()
    Me.grpMesAno = New System.Windows.Forms.GroupBox()
    Me.tlp_MesAno = New System.Windows.Forms.TableLayoutPanel()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.dtpMesAnoAte = New dalmera.UI.Desktop.dtpAnoMes()
    Me.dtpMesAnoDe = New dalmera.UI.Desktop.dtpAnoMes()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.grupo5 = New System.Windows.Forms.GroupBox()
    Me.chkSomenteMiicrogeradoras = New System.Windows.Forms.CheckBox()
    Me.chkReserva = New System.Windows.Forms.CheckBox()
    Me.grupo4 = New System.Windows.Forms.GroupBox()
    Me.opbgrupoB = New System.Windows.Forms.RadioButton()
    Me.opbgrupoA = New System.Windows.Forms.RadioButton()
    Me.opbGrupoAB = New System.Windows.Forms.RadioButton()
    Me.cmdArquivo = New System.Windows.Forms.Button()
    Me.txtArquivo = New System.Windows.Forms.TextBox()
    Me.ProgressBar = New System.Windows.Forms.ProgressBar()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.lblPerc = New System.Windows.Forms.Label()
    Me.grupo2 = New System.Windows.Forms.GroupBox()
    Me.dtpInicio = New System.Windows.Forms.DateTimePicker()
    Me.dtpFinal = New System.Windows.Forms.DateTimePicker()
    Me._lblAux_0 = New System.Windows.Forms.Label()
    Me._lblAux_1 = New System.Windows.Forms.Label()
    Me.cmd_fechar = New System.Windows.Forms.Button()
    Me.cmd_exportar = New System.Windows.Forms.Button()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.optDiversos911 = New System.Windows.Forms.RadioButton()
    Me.optDiversos98 = New System.Windows.Forms.RadioButton()
    Me.optDiversos96 = New System.Windows.Forms.RadioButton()
    Me.optParcelamento = New System.Windows.Forms.RadioButton()
    Me.opt911 = New System.Windows.Forms.RadioButton()
    Me.opt98 = New System.Windows.Forms.RadioButton()
    Me.opt96 = New System.Windows.Forms.RadioButton()
    Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
    Me.fbdfaturamento = New System.Windows.Forms.FolderBrowserDialog()
    Me.GroupBox1.SuspendLayout()
    Me.Grupo9.SuspendLayout()
    Me.grupo8.SuspendLayout()
    Me.grupo7.SuspendLayout()
    Me.grupo6.SuspendLayout()
    Me.grupo3.SuspendLayout()
    Me.grpMesAno.SuspendLayout()
    Me.tlp_MesAno.SuspendLayout()
    Me.grupo5.SuspendLayout()
    Me.grupo4.SuspendLayout()
    Me.grupo2.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.Grupo9)
    Me.GroupBox1.Controls.Add(Me.grupo8)
    Me.GroupBox1.Controls.Add(Me.grupo7)
    Me.GroupBox1.Controls.Add(Me.grupo6)
    Me.GroupBox1.Controls.Add(Me.grupo3)
    Me.GroupBox1.Controls.Add(Me.grupo5)
    Me.GroupBox1.Controls.Add(Me.grupo4)
    Me.GroupBox1.Controls.Add(Me.cmdArquivo)
    Me.GroupBox1.Controls.Add(Me.txtArquivo)
    Me.GroupBox1.Controls.Add(Me.ProgressBar)
    Me.GroupBox1.Controls.Add(Me.lblInfo)
    Me.GroupBox1.Controls.Add(Me.lblPerc)
    Me.GroupBox1.Controls.Add(Me.grupo2)
    Me.GroupBox1.Controls.Add(Me.cmd_fechar)
    Me.GroupBox1.Controls.Add(Me.cmd_exportar)
    Me.GroupBox1.Controls.Add(Me.GroupBox2)
    Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox1.Location = New System.Drawing.Point(1, 2)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(632, 411)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Filtros"
    '
    'Grupo9
    '
    Me.Grupo9.Controls.Add(Me.optNaoPAgo)
    Me.Grupo9.Controls.Add(Me.optNaoFaturado)
    Me.Grupo9.Location = New System.Drawing.Point(443, 85)
    Me.Grupo9.Name = "Grupo9"
    Me.Grupo9.Size = New System.Drawing.Size(181, 42)
    Me.Grupo9.TabIndex = 33
    Me.Grupo9.TabStop = False
    '
    'optNaoPAgo
    '
    Me.optNaoPAgo.AutoSize = True
    Me.optNaoPAgo.Location = New System.Drawing.Point(105, 16)
    Me.optNaoPAgo.Name = "optNaoPAgo"
    Me.optNaoPAgo.Size = New System.Drawing.Size(50, 17)
    Me.optNaoPAgo.TabIndex = 35
    Me.optNaoPAgo.Text = "Pago"
    Me.optNaoPAgo.UseVisualStyleBackColor = True
    '
    'optNaoFaturado
    '
    Me.optNaoFaturado.AutoSize = True
    Me.optNaoFaturado.Checked = True
    Me.optNaoFaturado.Location = New System.Drawing.Point(6, 16)
    Me.optNaoFaturado.Name = "optNaoFaturado"
    Me.optNaoFaturado.Size = New System.Drawing.Size(67, 17)
    Me.optNaoFaturado.TabIndex = 34
    Me.optNaoFaturado.TabStop = True
    Me.optNaoFaturado.Text = "Faturado"
    Me.optNaoFaturado.UseVisualStyleBackColor = True
    '
    'grupo8
    '
    Me.grupo8.Controls.Add(Me.opbSomenteMGNaoSefaz)
    Me.grupo8.Controls.Add(Me.opbsefaz)
    Me.grupo8.Controls.Add(Me.opbTodas)
    Me.grupo8.Location = New System.Drawing.Point(202, 125)
    Me.grupo8.Name = "grupo8"
    Me.grupo8.Size = New System.Drawing.Size(310, 35)
    Me.grupo8.TabIndex = 32
    Me.grupo8.TabStop = False
    '
    'opbSomenteMGNaoSefaz
    '
    Me.opbSomenteMGNaoSefaz.AutoSize = True
    Me.opbSomenteMGNaoSefaz.Location = New System.Drawing.Point(158, 13)
    Me.opbSomenteMGNaoSefaz.Name = "opbSomenteMGNaoSefaz"
    Me.opbSomenteMGNaoSefaz.Size = New System.Drawing.Size(58, 17)
    Me.opbSomenteMGNaoSefaz.TabIndex = 23
    Me.opbSomenteMGNaoSefaz.Text = "Normal"
    Me.opbSomenteMGNaoSefaz.UseVisualStyleBackColor = True
    '
    'opbsefaz
    '
    Me.opbsefaz.AutoSize = True
    Me.opbsefaz.Location = New System.Drawing.Point(87, 13)
    Me.opbsefaz.Name = "opbsefaz"
    Me.opbsefaz.Size = New System.Drawing.Size(52, 17)
    Me.opbsefaz.TabIndex = 22
    Me.opbsefaz.Text = "Sefaz"
    Me.opbsefaz.UseVisualStyleBackColor = True
    '
    'opbTodas
    '
    Me.opbTodas.AutoSize = True
    Me.opbTodas.Checked = True
    Me.opbTodas.Location = New System.Drawing.Point(10, 13)
    Me.opbTodas.Name = "opbTodas"
    Me.opbTodas.Size = New System.Drawing.Size(55, 17)
    Me.opbTodas.TabIndex = 21
    Me.opbTodas.TabStop = True
    Me.opbTodas.Text = "Todas"
    Me.opbTodas.UseVisualStyleBackColor = True
    '
    'grupo7
    '
    Me.grupo7.Controls.Add(Me.chkarredacao)
    Me.grupo7.Location = New System.Drawing.Point(202, 239)
    Me.grupo7.Name = "grupo7"
    Me.grupo7.Size = New System.Drawing.Size(158, 35)
    Me.grupo7.TabIndex = 31
    Me.grupo7.TabStop = False
    '
    'chkarredacao
    '
    Me.chkarredacao.AutoSize = True
    Me.chkarredacao.Checked = True
    Me.chkarredacao.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkarredacao.Location = New System.Drawing.Point(11, 13)
    Me.chkarredacao.Name = "chkarredacao"
    Me.chkarredacao.Size = New System.Drawing.Size(105, 17)
    Me.chkarredacao.TabIndex = 0
    Me.chkarredacao.Text = "Em Arrecadação"
    Me.chkarredacao.UseVisualStyleBackColor = True
    '
    'grupo6
    '
    Me.grupo6.BackColor = System.Drawing.SystemColors.Control
    Me.grupo6.Controls.Add(Me.opbNassoc)
    Me.grupo6.Controls.Add(Me.opbAssoc)
    Me.grupo6.Controls.Add(Me.opbtodosAssoc)
    Me.grupo6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.grupo6.Location = New System.Drawing.Point(202, 200)
    Me.grupo6.Name = "grupo6"
    Me.grupo6.Padding = New System.Windows.Forms.Padding(0)
    Me.grupo6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.grupo6.Size = New System.Drawing.Size(310, 36)
    Me.grupo6.TabIndex = 30
    Me.grupo6.TabStop = False
    '
    'opbNassoc
    '
    Me.opbNassoc.AutoSize = True
    Me.opbNassoc.Location = New System.Drawing.Point(151, 13)
    Me.opbNassoc.Name = "opbNassoc"
    Me.opbNassoc.Size = New System.Drawing.Size(102, 17)
    Me.opbNassoc.TabIndex = 2
    Me.opbNassoc.TabStop = True
    Me.opbNassoc.Text = "Não Associados"
    Me.opbNassoc.UseVisualStyleBackColor = True
    '
    'opbAssoc
    '
    Me.opbAssoc.AutoSize = True
    Me.opbAssoc.Location = New System.Drawing.Point(71, 13)
    Me.opbAssoc.Name = "opbAssoc"
    Me.opbAssoc.Size = New System.Drawing.Size(79, 17)
    Me.opbAssoc.TabIndex = 1
    Me.opbAssoc.TabStop = True
    Me.opbAssoc.Text = "Associados"
    Me.opbAssoc.UseVisualStyleBackColor = True
    '
    'opbtodosAssoc
    '
    Me.opbtodosAssoc.AutoSize = True
    Me.opbtodosAssoc.Checked = True
    Me.opbtodosAssoc.Location = New System.Drawing.Point(10, 13)
    Me.opbtodosAssoc.Name = "opbtodosAssoc"
    Me.opbtodosAssoc.Size = New System.Drawing.Size(55, 17)
    Me.opbtodosAssoc.TabIndex = 0
    Me.opbtodosAssoc.TabStop = True
    Me.opbtodosAssoc.Text = "Todos"
    Me.opbtodosAssoc.UseVisualStyleBackColor = True
    '
    'grupo3
    '
    Me.grupo3.Controls.Add(Me.grpMesAno)
    Me.grupo3.Location = New System.Drawing.Point(202, 19)
    Me.grupo3.Name = "grupo3"
    Me.grupo3.Size = New System.Drawing.Size(235, 68)
    Me.grupo3.TabIndex = 29
    Me.grupo3.TabStop = False
    Me.grupo3.Text = "Período"
    '
    'grpMesAno
    '
    Me.grpMesAno.Controls.Add(Me.tlp_MesAno)
    Me.grpMesAno.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.grpMesAno.Location = New System.Drawing.Point(3, 16)
    Me.grpMesAno.MaximumSize = New System.Drawing.Size(226, 44)
    Me.grpMesAno.MinimumSize = New System.Drawing.Size(226, 44)
    Me.grpMesAno.Name = "grpMesAno"
    Me.grpMesAno.Size = New System.Drawing.Size(226, 44)
    Me.grpMesAno.TabIndex = 2
    Me.grpMesAno.TabStop = False
    Me.grpMesAno.Text = "Mês/Ano:"
    '
    'tlp_MesAno
    '
    Me.tlp_MesAno.AutoSize = True
    Me.tlp_MesAno.ColumnCount = 4
    Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tlp_MesAno.Controls.Add(Me.Label1, 0, 0)
    Me.tlp_MesAno.Controls.Add(Me.dtpMesAnoAte, 3, 0)
    Me.tlp_MesAno.Controls.Add(Me.dtpMesAnoDe, 1, 0)
    Me.tlp_MesAno.Controls.Add(Me.Label2, 2, 0)
    Me.tlp_MesAno.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tlp_MesAno.Location = New System.Drawing.Point(3, 17)
    Me.tlp_MesAno.Name = "tlp_MesAno"
    Me.tlp_MesAno.RowCount = 1
    Me.tlp_MesAno.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlp_MesAno.Size = New System.Drawing.Size(220, 24)
    Me.tlp_MesAno.TabIndex = 35
    '
    'Label1
    '
    Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(3, 5)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(25, 13)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "De:"
    '
    'dtpMesAnoAte
    '
    Me.dtpMesAnoAte.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dtpMesAnoAte.Location = New System.Drawing.Point(144, 3)
    Me.dtpMesAnoAte.MaximumSize = New System.Drawing.Size(72, 21)
    Me.dtpMesAnoAte.MinimumSize = New System.Drawing.Size(72, 20)
    Me.dtpMesAnoAte.Name = "dtpMesAnoAte"
    Me.dtpMesAnoAte.Size = New System.Drawing.Size(72, 20)
    Me.dtpMesAnoAte.TabIndex = 3
    '
    'dtpMesAnoDe
    '
    Me.dtpMesAnoDe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dtpMesAnoDe.Location = New System.Drawing.Point(34, 3)
    Me.dtpMesAnoDe.MaximumSize = New System.Drawing.Size(72, 21)
    Me.dtpMesAnoDe.MinimumSize = New System.Drawing.Size(72, 20)
    Me.dtpMesAnoDe.Name = "dtpMesAnoDe"
    Me.dtpMesAnoDe.Size = New System.Drawing.Size(72, 20)
    Me.dtpMesAnoDe.TabIndex = 1
    '
    'Label2
    '
    Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(112, 5)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(26, 13)
    Me.Label2.TabIndex = 2
    Me.Label2.Text = "até"
    '
    'grupo5
    '
    Me.grupo5.Controls.Add(Me.chkSomenteMiicrogeradoras)
    Me.grupo5.Controls.Add(Me.chkReserva)
    Me.grupo5.Location = New System.Drawing.Point(202, 162)
    Me.grupo5.Name = "grupo5"
    Me.grupo5.Size = New System.Drawing.Size(310, 36)
    Me.grupo5.TabIndex = 28
    Me.grupo5.TabStop = False
    '
    'chkSomenteMiicrogeradoras
    '
    Me.chkSomenteMiicrogeradoras.BackColor = System.Drawing.SystemColors.Control
    Me.chkSomenteMiicrogeradoras.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkSomenteMiicrogeradoras.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkSomenteMiicrogeradoras.Location = New System.Drawing.Point(14, 10)
    Me.chkSomenteMiicrogeradoras.Name = "chkSomenteMiicrogeradoras"
    Me.chkSomenteMiicrogeradoras.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkSomenteMiicrogeradoras.Size = New System.Drawing.Size(149, 20)
    Me.chkSomenteMiicrogeradoras.TabIndex = 16
    Me.chkSomenteMiicrogeradoras.TabStop = False
    Me.chkSomenteMiicrogeradoras.Text = "Somente Micro Geradoras"
    Me.chkSomenteMiicrogeradoras.UseVisualStyleBackColor = False
    '
    'chkReserva
    '
    Me.chkReserva.BackColor = System.Drawing.SystemColors.Control
    Me.chkReserva.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkReserva.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkReserva.Location = New System.Drawing.Point(169, 12)
    Me.chkReserva.Name = "chkReserva"
    Me.chkReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkReserva.Size = New System.Drawing.Size(126, 16)
    Me.chkReserva.TabIndex = 15
    Me.chkReserva.TabStop = False
    Me.chkReserva.Text = "Enviado p/ Reserva"
    Me.chkReserva.UseVisualStyleBackColor = False
    '
    'grupo4
    '
    Me.grupo4.BackColor = System.Drawing.SystemColors.Control
    Me.grupo4.Controls.Add(Me.opbgrupoB)
    Me.grupo4.Controls.Add(Me.opbgrupoA)
    Me.grupo4.Controls.Add(Me.opbGrupoAB)
    Me.grupo4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.grupo4.Location = New System.Drawing.Point(201, 85)
    Me.grupo4.Name = "grupo4"
    Me.grupo4.Padding = New System.Windows.Forms.Padding(0)
    Me.grupo4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.grupo4.Size = New System.Drawing.Size(232, 41)
    Me.grupo4.TabIndex = 27
    Me.grupo4.TabStop = False
    '
    'opbgrupoB
    '
    Me.opbgrupoB.AutoSize = True
    Me.opbgrupoB.Location = New System.Drawing.Point(152, 16)
    Me.opbgrupoB.Name = "opbgrupoB"
    Me.opbgrupoB.Size = New System.Drawing.Size(64, 17)
    Me.opbgrupoB.TabIndex = 2
    Me.opbgrupoB.TabStop = True
    Me.opbgrupoB.Text = "Grupo B"
    Me.opbgrupoB.UseVisualStyleBackColor = True
    '
    'opbgrupoA
    '
    Me.opbgrupoA.AutoSize = True
    Me.opbgrupoA.Location = New System.Drawing.Point(87, 16)
    Me.opbgrupoA.Name = "opbgrupoA"
    Me.opbgrupoA.Size = New System.Drawing.Size(64, 17)
    Me.opbgrupoA.TabIndex = 1
    Me.opbgrupoA.TabStop = True
    Me.opbgrupoA.Text = "Grupo A"
    Me.opbgrupoA.UseVisualStyleBackColor = True
    '
    'opbGrupoAB
    '
    Me.opbGrupoAB.AutoSize = True
    Me.opbGrupoAB.Checked = True
    Me.opbGrupoAB.Location = New System.Drawing.Point(11, 16)
    Me.opbGrupoAB.Name = "opbGrupoAB"
    Me.opbGrupoAB.Size = New System.Drawing.Size(76, 17)
    Me.opbGrupoAB.TabIndex = 0
    Me.opbGrupoAB.TabStop = True
    Me.opbGrupoAB.Text = "Grupo A/B"
    Me.opbGrupoAB.UseVisualStyleBackColor = True
    '
    'cmdArquivo
    '
    Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
    Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
    Me.cmdArquivo.Location = New System.Drawing.Point(7, 281)
    Me.cmdArquivo.Name = "cmdArquivo"
    Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
    Me.cmdArquivo.TabIndex = 22
    Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.cmdArquivo.UseVisualStyleBackColor = False
    '
    'txtArquivo
    '
    Me.txtArquivo.AcceptsReturn = True
    Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
    Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtArquivo.Location = New System.Drawing.Point(36, 283)
    Me.txtArquivo.MaxLength = 0
    Me.txtArquivo.Name = "txtArquivo"
    Me.txtArquivo.ReadOnly = True
    Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtArquivo.Size = New System.Drawing.Size(589, 20)
    Me.txtArquivo.TabIndex = 23
    '
    'ProgressBar
    '
    Me.ProgressBar.Location = New System.Drawing.Point(7, 329)
    Me.ProgressBar.Name = "ProgressBar"
    Me.ProgressBar.Size = New System.Drawing.Size(571, 17)
    Me.ProgressBar.TabIndex = 25
    '
    'lblInfo
    '
    Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
    Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblInfo.Location = New System.Drawing.Point(7, 309)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblInfo.Size = New System.Drawing.Size(617, 17)
    Me.lblInfo.TabIndex = 24
    '
    'lblPerc
    '
    Me.lblPerc.BackColor = System.Drawing.Color.Transparent
    Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblPerc.Location = New System.Drawing.Point(581, 329)
    Me.lblPerc.Name = "lblPerc"
    Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPerc.Size = New System.Drawing.Size(43, 17)
    Me.lblPerc.TabIndex = 26
    Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'grupo2
    '
    Me.grupo2.BackColor = System.Drawing.SystemColors.Control
    Me.grupo2.Controls.Add(Me.dtpInicio)
    Me.grupo2.Controls.Add(Me.dtpFinal)
    Me.grupo2.Controls.Add(Me._lblAux_0)
    Me.grupo2.Controls.Add(Me._lblAux_1)
    Me.grupo2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.grupo2.Location = New System.Drawing.Point(201, 19)
    Me.grupo2.Name = "grupo2"
    Me.grupo2.Padding = New System.Windows.Forms.Padding(0)
    Me.grupo2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.grupo2.Size = New System.Drawing.Size(219, 69)
    Me.grupo2.TabIndex = 11
    Me.grupo2.TabStop = False
    Me.grupo2.Text = "Período"
    '
    'dtpInicio
    '
    Me.dtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpInicio.Location = New System.Drawing.Point(32, 17)
    Me.dtpInicio.Name = "dtpInicio"
    Me.dtpInicio.Size = New System.Drawing.Size(180, 20)
    Me.dtpInicio.TabIndex = 12
    '
    'dtpFinal
    '
    Me.dtpFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpFinal.Location = New System.Drawing.Point(32, 44)
    Me.dtpFinal.Name = "dtpFinal"
    Me.dtpFinal.Size = New System.Drawing.Size(180, 20)
    Me.dtpFinal.TabIndex = 14
    '
    '_lblAux_0
    '
    Me._lblAux_0.AutoSize = True
    Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
    Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblAux_0.Location = New System.Drawing.Point(6, 21)
    Me._lblAux_0.Name = "_lblAux_0"
    Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblAux_0.Size = New System.Drawing.Size(19, 13)
    Me._lblAux_0.TabIndex = 11
    Me._lblAux_0.Text = "de"
    '
    '_lblAux_1
    '
    Me._lblAux_1.AutoSize = True
    Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me._lblAux_1.Location = New System.Drawing.Point(8, 44)
    Me._lblAux_1.Name = "_lblAux_1"
    Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblAux_1.Size = New System.Drawing.Size(22, 13)
    Me._lblAux_1.TabIndex = 13
    Me._lblAux_1.Text = "até"
    '
    'cmd_fechar
    '
    Me.cmd_fechar.Image = My.Resources.Resources.remove
    Me.cmd_fechar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.cmd_fechar.Location = New System.Drawing.Point(537, 353)
    Me.cmd_fechar.Name = "cmd_fechar"
    Me.cmd_fechar.Size = New System.Drawing.Size(84, 55)
    Me.cmd_fechar.TabIndex = 3
    Me.cmd_fechar.Text = "Fechar"
    Me.cmd_fechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.cmd_fechar.UseVisualStyleBackColor = True
    '
    'cmd_exportar
    '
    Me.cmd_exportar.Image = My.Resources.Resources.notes_edit
    Me.cmd_exportar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.cmd_exportar.Location = New System.Drawing.Point(441, 352)
    Me.cmd_exportar.Name = "cmd_exportar"
    Me.cmd_exportar.Size = New System.Drawing.Size(90, 57)
    Me.cmd_exportar.TabIndex = 2
    Me.cmd_exportar.Text = "Exportar"
    Me.cmd_exportar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.cmd_exportar.UseVisualStyleBackColor = True
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.optDiversos911)
    Me.GroupBox2.Controls.Add(Me.optDiversos98)
    Me.GroupBox2.Controls.Add(Me.optDiversos96)
    Me.GroupBox2.Controls.Add(Me.optParcelamento)
    Me.GroupBox2.Controls.Add(Me.opt911)
    Me.GroupBox2.Controls.Add(Me.opt98)
    Me.GroupBox2.Controls.Add(Me.opt96)
    Me.GroupBox2.Location = New System.Drawing.Point(11, 19)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(185, 182)
    Me.GroupBox2.TabIndex = 0
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Relatórios"
    '
    'optDiversos911
    '
    Me.optDiversos911.AutoSize = True
    Me.optDiversos911.Location = New System.Drawing.Point(6, 134)
    Me.optDiversos911.Name = "optDiversos911"
    Me.optDiversos911.Size = New System.Drawing.Size(165, 17)
    Me.optDiversos911.TabIndex = 8
    Me.optDiversos911.TabStop = True
    Me.optDiversos911.Text = "Exportação do Diversos - 911"
    Me.optDiversos911.UseVisualStyleBackColor = True
    '
    'optDiversos98
    '
    Me.optDiversos98.AutoSize = True
    Me.optDiversos98.Location = New System.Drawing.Point(6, 111)
    Me.optDiversos98.Name = "optDiversos98"
    Me.optDiversos98.Size = New System.Drawing.Size(159, 17)
    Me.optDiversos98.TabIndex = 7
    Me.optDiversos98.TabStop = True
    Me.optDiversos98.Text = "Exportação do Diversos - 98"
    Me.optDiversos98.UseVisualStyleBackColor = True
    '
    'optDiversos96
    '
    Me.optDiversos96.AutoSize = True
    Me.optDiversos96.Location = New System.Drawing.Point(6, 157)
    Me.optDiversos96.Name = "optDiversos96"
    Me.optDiversos96.Size = New System.Drawing.Size(159, 17)
    Me.optDiversos96.TabIndex = 6
    Me.optDiversos96.TabStop = True
    Me.optDiversos96.Text = "Exportação do Diversos - 96"
    Me.optDiversos96.UseVisualStyleBackColor = True
    '
    'optParcelamento
    '
    Me.optParcelamento.AutoSize = True
    Me.optParcelamento.Location = New System.Drawing.Point(6, 88)
    Me.optParcelamento.Name = "optParcelamento"
    Me.optParcelamento.Size = New System.Drawing.Size(146, 17)
    Me.optParcelamento.TabIndex = 5
    Me.optParcelamento.TabStop = True
    Me.optParcelamento.Text = "Relatório - Parcelamentos"
    Me.optParcelamento.UseVisualStyleBackColor = True
    '
    'opt911
    '
    Me.opt911.AutoSize = True
    Me.opt911.Location = New System.Drawing.Point(6, 65)
    Me.opt911.Name = "opt911"
    Me.opt911.Size = New System.Drawing.Size(167, 17)
    Me.opt911.TabIndex = 4
    Me.opt911.TabStop = True
    Me.opt911.Text = "Relatório - Faturamentos - 911"
    Me.opt911.UseVisualStyleBackColor = True
    '
    'opt98
    '
    Me.opt98.AutoSize = True
    Me.opt98.Location = New System.Drawing.Point(6, 42)
    Me.opt98.Name = "opt98"
    Me.opt98.Size = New System.Drawing.Size(165, 17)
    Me.opt98.TabIndex = 3
    Me.opt98.TabStop = True
    Me.opt98.Text = "Relatório - Recebimentos - 98"
    Me.opt98.UseVisualStyleBackColor = True
    '
    'opt96
    '
    Me.opt96.AutoSize = True
    Me.opt96.Location = New System.Drawing.Point(6, 19)
    Me.opt96.Name = "opt96"
    Me.opt96.Size = New System.Drawing.Size(175, 17)
    Me.opt96.TabIndex = 2
    Me.opt96.TabStop = True
    Me.opt96.Text = "Relatório - Cons. em Aberto - 96"
    Me.opt96.UseVisualStyleBackColor = True
    '
    'frmExportaRelatorios
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(639, 419)
    Me.Controls.Add(Me.GroupBox1)
    Me.Name = "frmExportaRelatorios"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Exportação dos Relatórios 96,98 e 911."
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.Grupo9.ResumeLayout(False)
    Me.Grupo9.PerformLayout()
    Me.grupo8.ResumeLayout(False)
    Me.grupo8.PerformLayout()
    Me.grupo7.ResumeLayout(False)
    Me.grupo7.PerformLayout()
    Me.grupo6.ResumeLayout(False)
    Me.grupo6.PerformLayout()
    Me.grupo3.ResumeLayout(False)
    Me.grpMesAno.ResumeLayout(False)
    Me.grpMesAno.PerformLayout()
    Me.tlp_MesAno.ResumeLayout(False)
    Me.tlp_MesAno.PerformLayout()
    Me.grupo5.ResumeLayout(False)
    Me.grupo4.ResumeLayout(False)
    Me.grupo4.PerformLayout()
    Me.grupo2.ResumeLayout(False)
    Me.grupo2.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optParcelamento As System.Windows.Forms.RadioButton
    Friend WithEvents opt911 As System.Windows.Forms.RadioButton
    Friend WithEvents opt98 As System.Windows.Forms.RadioButton
    Friend WithEvents opt96 As System.Windows.Forms.RadioButton
    Friend WithEvents cmd_fechar As System.Windows.Forms.Button
    Friend WithEvents cmd_exportar As System.Windows.Forms.Button
  Public WithEvents grupo2 As System.Windows.Forms.GroupBox
  Public WithEvents dtpInicio As System.Windows.Forms.DateTimePicker
  Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
  Public WithEvents cmdArquivo As System.Windows.Forms.Button
  Public WithEvents txtArquivo As System.Windows.Forms.TextBox
  Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
  Public WithEvents lblInfo As System.Windows.Forms.Label
  Public WithEvents lblPerc As System.Windows.Forms.Label
  Public WithEvents dialArqOpen As System.Windows.Forms.OpenFileDialog
  Friend WithEvents fbdfaturamento As System.Windows.Forms.FolderBrowserDialog
  Public WithEvents grupo4 As System.Windows.Forms.GroupBox
  Friend WithEvents opbgrupoB As System.Windows.Forms.RadioButton
  Friend WithEvents opbgrupoA As System.Windows.Forms.RadioButton
  Friend WithEvents opbGrupoAB As System.Windows.Forms.RadioButton
  Friend WithEvents grupo5 As System.Windows.Forms.GroupBox
  Public WithEvents chkSomenteMiicrogeradoras As System.Windows.Forms.CheckBox
  Public WithEvents chkReserva As System.Windows.Forms.CheckBox
  Friend WithEvents grupo3 As System.Windows.Forms.GroupBox
  Friend WithEvents grpMesAno As System.Windows.Forms.GroupBox
  Friend WithEvents tlp_MesAno As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents dtpMesAnoAte As dalmera.UI.Desktop.dtpAnoMes
  Friend WithEvents dtpMesAnoDe As dalmera.UI.Desktop.dtpAnoMes
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents grupo6 As System.Windows.Forms.GroupBox
  Friend WithEvents opbNassoc As System.Windows.Forms.RadioButton
  Friend WithEvents opbAssoc As System.Windows.Forms.RadioButton
  Friend WithEvents opbtodosAssoc As System.Windows.Forms.RadioButton
  Friend WithEvents grupo7 As System.Windows.Forms.GroupBox
  Friend WithEvents chkarredacao As System.Windows.Forms.CheckBox
  Friend WithEvents grupo8 As System.Windows.Forms.GroupBox
  Friend WithEvents opbSomenteMGNaoSefaz As System.Windows.Forms.RadioButton
  Friend WithEvents opbsefaz As System.Windows.Forms.RadioButton
  Friend WithEvents opbTodas As System.Windows.Forms.RadioButton
  Friend WithEvents Grupo9 As System.Windows.Forms.GroupBox
  Friend WithEvents optNaoFaturado As System.Windows.Forms.RadioButton
  Friend WithEvents optNaoPAgo As System.Windows.Forms.RadioButton
  Friend WithEvents optDiversos911 As System.Windows.Forms.RadioButton
  Friend WithEvents optDiversos98 As System.Windows.Forms.RadioButton
  Friend WithEvents optDiversos96 As System.Windows.Forms.RadioButton

End Class
