Partial Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportaNF3E))
        Me.cmdArquivo = New System.Windows.Forms.Button
        Me.txtArquivo = New System.Windows.Forms.TextBox
        Me.cmdExporta = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.fbd1 = New System.Windows.Forms.FolderBrowserDialog
        Me.fmeGrupo = New System.Windows.Forms.GroupBox
        Me.opbGrupoA = New System.Windows.Forms.RadioButton
        Me.opbGrupoB = New System.Windows.Forms.RadioButton
        Me.fmeReferencia = New System.Windows.Forms.GroupBox
        Me.chkIP = New System.Windows.Forms.CheckBox
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
        Me.lblMesAno = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.fmeAux = New System.Windows.Forms.GroupBox
        Me.chkNfTrans = New System.Windows.Forms.CheckBox
        Me.lvwEnviarNF3e = New System.Windows.Forms.ListView
        Me.frameDados1 = New System.Windows.Forms.Panel
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMensagem = New System.Windows.Forms.RichTextBox
        Me.txtObservacao = New System.Windows.Forms.RichTextBox
        Me.cmdCancelar = New System.Windows.Forms.Button
        Me.txtNF = New System.Windows.Forms.TextBox
        Me.labelNF = New System.Windows.Forms.Label
        Me.labelObservacao = New System.Windows.Forms.Label
        Me.cmdFiltrar = New System.Windows.Forms.Button
        Me.fmeEnviado = New System.Windows.Forms.GroupBox
        Me.opbSim = New System.Windows.Forms.RadioButton
        Me.opbNao = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btLimparTipoLogradouro = New System.Windows.Forms.Button
        Me.btnDiretorio = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDiretorio = New System.Windows.Forms.TextBox
        Me.btn_Exportar = New System.Windows.Forms.Button
        Me.btn_Fechar = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.opbNormal = New System.Windows.Forms.RadioButton
        Me.opbContingencia = New System.Windows.Forms.RadioButton
        Me.fmeGrupo.SuspendLayout()
        Me.fmeReferencia.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fmeAux.SuspendLayout()
        Me.frameDados1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.fmeEnviado.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(11, 96)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 19
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(40, 98)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(835, 20)
        Me.txtArquivo.TabIndex = 20
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Location = New System.Drawing.Point(496, 267)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 25)
        Me.cmdExporta.TabIndex = 21
        Me.cmdExporta.Text = "&Exportar"
        Me.cmdExporta.UseVisualStyleBackColor = False
        Me.cmdExporta.Visible = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(569, 267)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 22
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        Me.cmdFechar.Visible = False
        '
        'fmeGrupo
        '
        Me.fmeGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.fmeGrupo.Controls.Add(Me.opbGrupoA)
        Me.fmeGrupo.Controls.Add(Me.opbGrupoB)
        Me.fmeGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeGrupo.Location = New System.Drawing.Point(12, 5)
        Me.fmeGrupo.Name = "fmeGrupo"
        Me.fmeGrupo.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeGrupo.Size = New System.Drawing.Size(76, 80)
        Me.fmeGrupo.TabIndex = 0
        Me.fmeGrupo.TabStop = False
        Me.fmeGrupo.Text = "Grupo"
        '
        'opbGrupoA
        '
        Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoA.Checked = True
        Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoA.Location = New System.Drawing.Point(7, 20)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(64, 21)
        Me.opbGrupoA.TabIndex = 0
        Me.opbGrupoA.TabStop = True
        Me.opbGrupoA.Text = "Grupo A"
        Me.opbGrupoA.UseVisualStyleBackColor = False
        '
        'opbGrupoB
        '
        Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoB.Location = New System.Drawing.Point(6, 51)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(65, 22)
        Me.opbGrupoB.TabIndex = 1
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'fmeReferencia
        '
        Me.fmeReferencia.BackColor = System.Drawing.SystemColors.Control
        Me.fmeReferencia.Controls.Add(Me.chkIP)
        Me.fmeReferencia.Controls.Add(Me.dtpMesAno)
        Me.fmeReferencia.Controls.Add(Me.lblMesAno)
        Me.fmeReferencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeReferencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeReferencia.Location = New System.Drawing.Point(93, 5)
        Me.fmeReferencia.Name = "fmeReferencia"
        Me.fmeReferencia.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeReferencia.Size = New System.Drawing.Size(148, 80)
        Me.fmeReferencia.TabIndex = 1
        Me.fmeReferencia.TabStop = False
        Me.fmeReferencia.Text = "Referência"
        '
        'chkIP
        '
        Me.chkIP.BackColor = System.Drawing.SystemColors.Control
        Me.chkIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIP.Location = New System.Drawing.Point(9, 55)
        Me.chkIP.Name = "chkIP"
        Me.chkIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIP.Size = New System.Drawing.Size(130, 18)
        Me.chkIP.TabIndex = 1
        Me.chkIP.Text = "Iluminação Publica"
        Me.chkIP.UseVisualStyleBackColor = False
        Me.chkIP.Visible = False
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(68, 27)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(76, 21)
        Me.dtpMesAno.TabIndex = 0
        '
        'lblMesAno
        '
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(7, 31)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(68, 13)
        Me.lblMesAno.TabIndex = 4
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(-139, -233)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(486, 106)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Grupo"
        '
        'RadioButton1
        '
        Me.RadioButton1.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton1.Location = New System.Drawing.Point(7, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton1.Size = New System.Drawing.Size(183, 21)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Grupo A"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton2.Location = New System.Drawing.Point(6, 51)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton2.Size = New System.Drawing.Size(184, 22)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Grupo B"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(-140, -147)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(487, 92)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Referência"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "MM/yyyy"
        Me.DateTimePicker1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(68, 24)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(76, 21)
        Me.DateTimePicker1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Mês/Ano:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.RadioButton3)
        Me.GroupBox3.Controls.Add(Me.RadioButton4)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(-139, -207)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(486, 80)
        Me.GroupBox3.TabIndex = 56
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Grupo"
        '
        'RadioButton3
        '
        Me.RadioButton3.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton3.Location = New System.Drawing.Point(7, 20)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton3.Size = New System.Drawing.Size(183, 21)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Grupo A"
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'RadioButton4
        '
        Me.RadioButton4.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton4.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton4.Location = New System.Drawing.Point(6, 51)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton4.Size = New System.Drawing.Size(184, 22)
        Me.RadioButton4.TabIndex = 2
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Grupo B"
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(-140, -121)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(487, 66)
        Me.GroupBox4.TabIndex = 57
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Referência"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "MM/yyyy"
        Me.DateTimePicker2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(68, 24)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(76, 21)
        Me.DateTimePicker2.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Mês/Ano:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(12, 514)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(970, 17)
        Me.ProgressBar.TabIndex = 59
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(988, 515)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(44, 16)
        Me.lblPerc.TabIndex = 60
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(12, 494)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(1020, 16)
        Me.lblInfo.TabIndex = 58
        '
        'fmeAux
        '
        Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAux.Controls.Add(Me.chkNfTrans)
        Me.fmeAux.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.Location = New System.Drawing.Point(245, 5)
        Me.fmeAux.Name = "fmeAux"
        Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAux.Size = New System.Drawing.Size(112, 80)
        Me.fmeAux.TabIndex = 2
        Me.fmeAux.TabStop = False
        Me.fmeAux.Text = "Outros"
        '
        'chkNfTrans
        '
        Me.chkNfTrans.BackColor = System.Drawing.SystemColors.Control
        Me.chkNfTrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNfTrans.Enabled = False
        Me.chkNfTrans.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNfTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNfTrans.Location = New System.Drawing.Point(4, 29)
        Me.chkNfTrans.Name = "chkNfTrans"
        Me.chkNfTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNfTrans.Size = New System.Drawing.Size(106, 18)
        Me.chkNfTrans.TabIndex = 0
        Me.chkNfTrans.Text = "Em Faturamento"
        Me.chkNfTrans.UseVisualStyleBackColor = False
        '
        'lvwEnviarNF3e
        '
        Me.lvwEnviarNF3e.BackColor = System.Drawing.SystemColors.Window
        Me.lvwEnviarNF3e.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwEnviarNF3e.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEnviarNF3e.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwEnviarNF3e.FullRowSelect = True
        Me.lvwEnviarNF3e.GridLines = True
        Me.lvwEnviarNF3e.HideSelection = False
        Me.lvwEnviarNF3e.Location = New System.Drawing.Point(12, 91)
        Me.lvwEnviarNF3e.Name = "lvwEnviarNF3e"
        Me.lvwEnviarNF3e.Size = New System.Drawing.Size(1020, 400)
        Me.lvwEnviarNF3e.TabIndex = 8
        Me.lvwEnviarNF3e.UseCompatibleStateImageBehavior = False
        Me.lvwEnviarNF3e.View = System.Windows.Forms.View.Details
        '
        'frameDados1
        '
        Me.frameDados1.BackColor = System.Drawing.Color.Black
        Me.frameDados1.Controls.Add(Me.Frame1)
        Me.frameDados1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameDados1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameDados1.Location = New System.Drawing.Point(100, 130)
        Me.frameDados1.Name = "frameDados1"
        Me.frameDados1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameDados1.Size = New System.Drawing.Size(855, 319)
        Me.frameDados1.TabIndex = 63
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.txtMensagem)
        Me.Frame1.Controls.Add(Me.txtObservacao)
        Me.Frame1.Controls.Add(Me.cmdCancelar)
        Me.Frame1.Controls.Add(Me.txtNF)
        Me.Frame1.Controls.Add(Me.labelNF)
        Me.Frame1.Controls.Add(Me.labelObservacao)
        Me.Frame1.Controls.Add(Me.cmdFiltrar)
        Me.Frame1.Controls.Add(Me.cmdFechar)
        Me.Frame1.Controls.Add(Me.cmdExporta)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(10, 17)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(833, 295)
        Me.Frame1.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Mensagem retorno:"
        '
        'txtMensagem
        '
        Me.txtMensagem.Location = New System.Drawing.Point(13, 169)
        Me.txtMensagem.Name = "txtMensagem"
        Me.txtMensagem.Size = New System.Drawing.Size(808, 92)
        Me.txtMensagem.TabIndex = 67
        Me.txtMensagem.Text = ""
        '
        'txtObservacao
        '
        Me.txtObservacao.Location = New System.Drawing.Point(13, 59)
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(808, 87)
        Me.txtObservacao.TabIndex = 13
        Me.txtObservacao.Text = ""
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Image = My.Resources.Resources.cancel
        Me.cmdCancelar.Location = New System.Drawing.Point(789, 267)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(30, 25)
        Me.cmdCancelar.TabIndex = 10
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'txtNF
        '
        Me.txtNF.AcceptsReturn = True
        Me.txtNF.BackColor = System.Drawing.Color.White
        Me.txtNF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNF.Location = New System.Drawing.Point(114, 16)
        Me.txtNF.MaxLength = 0
        Me.txtNF.Name = "txtNF"
        Me.txtNF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNF.Size = New System.Drawing.Size(97, 20)
        Me.txtNF.TabIndex = 8
        '
        'labelNF
        '
        Me.labelNF.AutoSize = True
        Me.labelNF.BackColor = System.Drawing.SystemColors.Control
        Me.labelNF.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNF.Location = New System.Drawing.Point(9, 19)
        Me.labelNF.Name = "labelNF"
        Me.labelNF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelNF.Size = New System.Drawing.Size(103, 13)
        Me.labelNF.TabIndex = 12
        Me.labelNF.Text = "Número Nota Fiscal:"
        '
        'labelObservacao
        '
        Me.labelObservacao.AutoSize = True
        Me.labelObservacao.BackColor = System.Drawing.SystemColors.Control
        Me.labelObservacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelObservacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelObservacao.Location = New System.Drawing.Point(10, 43)
        Me.labelObservacao.Name = "labelObservacao"
        Me.labelObservacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelObservacao.Size = New System.Drawing.Size(68, 13)
        Me.labelObservacao.TabIndex = 11
        Me.labelObservacao.Text = "Observação:"
        '
        'cmdFiltrar
        '
        Me.cmdFiltrar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFiltrar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFiltrar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFiltrar.Location = New System.Drawing.Point(648, 267)
        Me.cmdFiltrar.Name = "cmdFiltrar"
        Me.cmdFiltrar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFiltrar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFiltrar.TabIndex = 66
        Me.cmdFiltrar.Text = "&Filtrar"
        Me.cmdFiltrar.UseVisualStyleBackColor = False
        Me.cmdFiltrar.Visible = False
        '
        'fmeEnviado
        '
        Me.fmeEnviado.BackColor = System.Drawing.SystemColors.Control
        Me.fmeEnviado.Controls.Add(Me.opbSim)
        Me.fmeEnviado.Controls.Add(Me.opbNao)
        Me.fmeEnviado.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeEnviado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeEnviado.Location = New System.Drawing.Point(982, 5)
        Me.fmeEnviado.Name = "fmeEnviado"
        Me.fmeEnviado.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeEnviado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeEnviado.Size = New System.Drawing.Size(48, 80)
        Me.fmeEnviado.TabIndex = 3
        Me.fmeEnviado.TabStop = False
        Me.fmeEnviado.Text = "Enviado"
        Me.fmeEnviado.Visible = False
        '
        'opbSim
        '
        Me.opbSim.BackColor = System.Drawing.SystemColors.Control
        Me.opbSim.Checked = True
        Me.opbSim.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbSim.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSim.Location = New System.Drawing.Point(7, 20)
        Me.opbSim.Name = "opbSim"
        Me.opbSim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSim.Size = New System.Drawing.Size(54, 21)
        Me.opbSim.TabIndex = 0
        Me.opbSim.TabStop = True
        Me.opbSim.Text = "Sim"
        Me.opbSim.UseVisualStyleBackColor = False
        '
        'opbNao
        '
        Me.opbNao.BackColor = System.Drawing.SystemColors.Control
        Me.opbNao.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbNao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbNao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbNao.Location = New System.Drawing.Point(6, 51)
        Me.opbNao.Name = "opbNao"
        Me.opbNao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbNao.Size = New System.Drawing.Size(55, 22)
        Me.opbNao.TabIndex = 1
        Me.opbNao.TabStop = True
        Me.opbNao.Text = "Não"
        Me.opbNao.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btLimparTipoLogradouro)
        Me.GroupBox5.Controls.Add(Me.btnDiretorio)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txtDiretorio)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(466, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(384, 80)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Arquivo"
        '
        'btLimparTipoLogradouro
        '
        Me.btLimparTipoLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparTipoLogradouro.Image = My.Resources.Resources.cancel
        Me.btLimparTipoLogradouro.Location = New System.Drawing.Point(354, 37)
        Me.btLimparTipoLogradouro.Name = "btLimparTipoLogradouro"
        Me.btLimparTipoLogradouro.Size = New System.Drawing.Size(24, 34)
        Me.btLimparTipoLogradouro.TabIndex = 2
        Me.btLimparTipoLogradouro.UseVisualStyleBackColor = True
        '
        'btnDiretorio
        '
        Me.btnDiretorio.Image = My.Resources.Resources.folder_accept
        Me.btnDiretorio.Location = New System.Drawing.Point(322, 37)
        Me.btnDiretorio.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnDiretorio.Name = "btnDiretorio"
        Me.btnDiretorio.Size = New System.Drawing.Size(32, 34)
        Me.btnDiretorio.TabIndex = 1
        Me.btnDiretorio.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "Diretório"
        '
        'txtDiretorio
        '
        Me.txtDiretorio.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiretorio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiretorio.Location = New System.Drawing.Point(6, 41)
        Me.txtDiretorio.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtDiretorio.MaxLength = 100
        Me.txtDiretorio.Name = "txtDiretorio"
        Me.txtDiretorio.ReadOnly = True
        Me.txtDiretorio.Size = New System.Drawing.Size(312, 23)
        Me.txtDiretorio.TabIndex = 0
        '
        'btn_Exportar
        '
        Me.btn_Exportar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Exportar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Exportar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Exportar.Image = My.Resources.Resources.accept
        Me.btn_Exportar.Location = New System.Drawing.Point(855, 12)
        Me.btn_Exportar.Name = "btn_Exportar"
        Me.btn_Exportar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Exportar.Size = New System.Drawing.Size(61, 55)
        Me.btn_Exportar.TabIndex = 6
        Me.btn_Exportar.Text = "&Exportar"
        Me.btn_Exportar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Exportar.UseVisualStyleBackColor = False
        '
        'btn_Fechar
        '
        Me.btn_Fechar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Fechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Fechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Fechar.Image = CType(resources.GetObject("btn_Fechar.Image"), System.Drawing.Image)
        Me.btn_Fechar.Location = New System.Drawing.Point(918, 12)
        Me.btn_Fechar.Name = "btn_Fechar"
        Me.btn_Fechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Fechar.Size = New System.Drawing.Size(61, 57)
        Me.btn_Fechar.TabIndex = 7
        Me.btn_Fechar.Text = "&Fechar"
        Me.btn_Fechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Fechar.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.opbNormal)
        Me.GroupBox6.Controls.Add(Me.opbContingencia)
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(362, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(98, 80)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Emissão"
        '
        'opbNormal
        '
        Me.opbNormal.BackColor = System.Drawing.SystemColors.Control
        Me.opbNormal.Checked = True
        Me.opbNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbNormal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbNormal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbNormal.Location = New System.Drawing.Point(7, 20)
        Me.opbNormal.Name = "opbNormal"
        Me.opbNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbNormal.Size = New System.Drawing.Size(80, 21)
        Me.opbNormal.TabIndex = 0
        Me.opbNormal.TabStop = True
        Me.opbNormal.Text = "Normal"
        Me.opbNormal.UseVisualStyleBackColor = False
        '
        'opbContingencia
        '
        Me.opbContingencia.BackColor = System.Drawing.SystemColors.Control
        Me.opbContingencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbContingencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbContingencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbContingencia.Location = New System.Drawing.Point(6, 51)
        Me.opbContingencia.Name = "opbContingencia"
        Me.opbContingencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbContingencia.Size = New System.Drawing.Size(88, 22)
        Me.opbContingencia.TabIndex = 1
        Me.opbContingencia.TabStop = True
        Me.opbContingencia.Text = "Contingência"
        Me.opbContingencia.UseVisualStyleBackColor = False
        '
        'frmExportaNF3E
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1043, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.btn_Fechar)
        Me.Controls.Add(Me.btn_Exportar)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.frameDados1)
        Me.Controls.Add(Me.lvwEnviarNF3e)
        Me.Controls.Add(Me.fmeAux)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fmeGrupo)
        Me.Controls.Add(Me.fmeReferencia)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.fmeEnviado)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(1068, 586)
        Me.MinimumSize = New System.Drawing.Size(873, 440)
        Me.Name = "frmExportaNF3E"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviar NF3e"
        Me.fmeGrupo.ResumeLayout(False)
        Me.fmeReferencia.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.fmeAux.ResumeLayout(False)
        Me.frameDados1.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.fmeEnviado.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
