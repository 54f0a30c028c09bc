<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCancelarNF3E
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCancelarNF3E))
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.fbd1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.fmeGrupo = New System.Windows.Forms.GroupBox()
        Me.opbGrupoA = New System.Windows.Forms.RadioButton()
        Me.opbGrupoB = New System.Windows.Forms.RadioButton()
        Me.fmeReferencia = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.fmeAux = New System.Windows.Forms.GroupBox()
        Me.txtNF3E = New System.Windows.Forms.TextBox()
        Me.lvwCancelarNF3e = New System.Windows.Forms.ListView()
        Me.frameDados1 = New System.Windows.Forms.Panel()
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.txtObservacao = New System.Windows.Forms.RichTextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtNF = New System.Windows.Forms.TextBox()
        Me.labelNF = New System.Windows.Forms.Label()
        Me.labelObservacao = New System.Windows.Forms.Label()
        Me.fmeGrupo.SuspendLayout()
        Me.fmeReferencia.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fmeAux.SuspendLayout()
        Me.frameDados1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(16, 116)
        Me.cmdArquivo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(37, 31)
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
        Me.txtArquivo.Location = New System.Drawing.Point(55, 118)
        Me.txtArquivo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(859, 22)
        Me.txtArquivo.TabIndex = 20
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Image = My.Resources.Resources.ok_min
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.Location = New System.Drawing.Point(678, 383)
        Me.cmdCancelar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(98, 31)
        Me.cmdCancelar.TabIndex = 21
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = My.Resources.Resources.remove_min
        Me.cmdFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFechar.Location = New System.Drawing.Point(826, 383)
        Me.cmdFechar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(87, 31)
        Me.cmdFechar.TabIndex = 22
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'fmeGrupo
        '
        Me.fmeGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.fmeGrupo.Controls.Add(Me.opbGrupoA)
        Me.fmeGrupo.Controls.Add(Me.opbGrupoB)
        Me.fmeGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeGrupo.Location = New System.Drawing.Point(16, 10)
        Me.fmeGrupo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmeGrupo.Name = "fmeGrupo"
        Me.fmeGrupo.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeGrupo.Size = New System.Drawing.Size(119, 98)
        Me.fmeGrupo.TabIndex = 23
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
        Me.opbGrupoA.Location = New System.Drawing.Point(9, 25)
        Me.opbGrupoA.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(105, 26)
        Me.opbGrupoA.TabIndex = 1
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
        Me.opbGrupoB.Location = New System.Drawing.Point(8, 63)
        Me.opbGrupoB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(107, 27)
        Me.opbGrupoB.TabIndex = 2
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'fmeReferencia
        '
        Me.fmeReferencia.BackColor = System.Drawing.SystemColors.Control
        Me.fmeReferencia.Controls.Add(Me.dtpMesAno)
        Me.fmeReferencia.Controls.Add(Me.lblMesAno)
        Me.fmeReferencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeReferencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeReferencia.Location = New System.Drawing.Point(143, 10)
        Me.fmeReferencia.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmeReferencia.Name = "fmeReferencia"
        Me.fmeReferencia.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeReferencia.Size = New System.Drawing.Size(204, 98)
        Me.fmeReferencia.TabIndex = 24
        Me.fmeReferencia.TabStop = False
        Me.fmeReferencia.Text = "Referência"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(91, 37)
        Me.dtpMesAno.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(100, 24)
        Me.dtpMesAno.TabIndex = 5
        '
        'lblMesAno
        '
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(9, 42)
        Me.lblMesAno.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(91, 16)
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
        Me.GroupBox1.Location = New System.Drawing.Point(-185, -287)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(648, 130)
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
        Me.RadioButton1.Location = New System.Drawing.Point(9, 25)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton1.Size = New System.Drawing.Size(244, 26)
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
        Me.RadioButton2.Location = New System.Drawing.Point(8, 63)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton2.Size = New System.Drawing.Size(245, 27)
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
        Me.GroupBox2.Location = New System.Drawing.Point(-187, -181)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(649, 113)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Referência"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "MM/yyyy"
        Me.DateTimePicker1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(91, 30)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(100, 24)
        Me.DateTimePicker1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(91, 16)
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
        Me.GroupBox3.Location = New System.Drawing.Point(-185, -255)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(648, 98)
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
        Me.RadioButton3.Location = New System.Drawing.Point(9, 25)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton3.Size = New System.Drawing.Size(244, 26)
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
        Me.RadioButton4.Location = New System.Drawing.Point(8, 63)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton4.Size = New System.Drawing.Size(245, 27)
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
        Me.GroupBox4.Location = New System.Drawing.Point(-187, -149)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(649, 81)
        Me.GroupBox4.TabIndex = 57
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Referência"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "MM/yyyy"
        Me.DateTimePicker2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(91, 30)
        Me.DateTimePicker2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(100, 24)
        Me.DateTimePicker2.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 34)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(91, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Mês/Ano:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(16, 442)
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(837, 21)
        Me.ProgressBar.TabIndex = 59
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(856, 442)
        Me.lblPerc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(58, 20)
        Me.lblPerc.TabIndex = 60
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(16, 417)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(898, 20)
        Me.lblInfo.TabIndex = 58
        '
        'fmeAux
        '
        Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAux.Controls.Add(Me.txtNF3E)
        Me.fmeAux.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.Location = New System.Drawing.Point(355, 10)
        Me.fmeAux.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmeAux.Name = "fmeAux"
        Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAux.Size = New System.Drawing.Size(331, 63)
        Me.fmeAux.TabIndex = 61
        Me.fmeAux.TabStop = False
        Me.fmeAux.Text = "Número da Nota Fiscal"
        '
        'txtNF3E
        '
        Me.txtNF3E.Location = New System.Drawing.Point(8, 25)
        Me.txtNF3E.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNF3E.Name = "txtNF3E"
        Me.txtNF3E.Size = New System.Drawing.Size(312, 24)
        Me.txtNF3E.TabIndex = 0
        '
        'lvwCancelarNF3e
        '
        Me.lvwCancelarNF3e.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCancelarNF3e.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwCancelarNF3e.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwCancelarNF3e.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwCancelarNF3e.FullRowSelect = True
        Me.lvwCancelarNF3e.GridLines = True
        Me.lvwCancelarNF3e.HideSelection = False
        Me.lvwCancelarNF3e.Location = New System.Drawing.Point(16, 162)
        Me.lvwCancelarNF3e.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lvwCancelarNF3e.Name = "lvwCancelarNF3e"
        Me.lvwCancelarNF3e.Size = New System.Drawing.Size(898, 212)
        Me.lvwCancelarNF3e.TabIndex = 63
        Me.lvwCancelarNF3e.UseCompatibleStateImageBehavior = False
        Me.lvwCancelarNF3e.View = System.Windows.Forms.View.Details
        '
        'frameDados1
        '
        Me.frameDados1.BackColor = System.Drawing.Color.Black
        Me.frameDados1.Controls.Add(Me.Frame1)
        Me.frameDados1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameDados1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameDados1.Location = New System.Drawing.Point(13, 13)
        Me.frameDados1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.frameDados1.Name = "frameDados1"
        Me.frameDados1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameDados1.Size = New System.Drawing.Size(899, 404)
        Me.frameDados1.TabIndex = 64
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtObservacao)
        Me.Frame1.Controls.Add(Me.cmdCancel)
        Me.Frame1.Controls.Add(Me.txtNF)
        Me.Frame1.Controls.Add(Me.labelNF)
        Me.Frame1.Controls.Add(Me.labelObservacao)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 34)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(865, 363)
        Me.Frame1.TabIndex = 6
        '
        'txtObservacao
        '
        Me.txtObservacao.Location = New System.Drawing.Point(15, 73)
        Me.txtObservacao.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(831, 248)
        Me.txtObservacao.TabIndex = 13
        Me.txtObservacao.Text = ""
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(760, 329)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(87, 31)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancelar"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtNF
        '
        Me.txtNF.AcceptsReturn = True
        Me.txtNF.BackColor = System.Drawing.Color.White
        Me.txtNF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNF.Location = New System.Drawing.Point(152, 20)
        Me.txtNF.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNF.MaxLength = 0
        Me.txtNF.Name = "txtNF"
        Me.txtNF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNF.Size = New System.Drawing.Size(128, 22)
        Me.txtNF.TabIndex = 8
        '
        'labelNF
        '
        Me.labelNF.AutoSize = True
        Me.labelNF.BackColor = System.Drawing.SystemColors.Control
        Me.labelNF.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNF.Location = New System.Drawing.Point(12, 23)
        Me.labelNF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelNF.Name = "labelNF"
        Me.labelNF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelNF.Size = New System.Drawing.Size(136, 17)
        Me.labelNF.TabIndex = 12
        Me.labelNF.Text = "Número Nota Fiscal:"
        '
        'labelObservacao
        '
        Me.labelObservacao.AutoSize = True
        Me.labelObservacao.BackColor = System.Drawing.SystemColors.Control
        Me.labelObservacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelObservacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelObservacao.Location = New System.Drawing.Point(11, 53)
        Me.labelObservacao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelObservacao.Name = "labelObservacao"
        Me.labelObservacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelObservacao.Size = New System.Drawing.Size(89, 17)
        Me.labelObservacao.TabIndex = 11
        Me.labelObservacao.Text = "Observação:"
        '
        'frmCancelarNF3E
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 460)
        Me.ControlBox = False
        Me.Controls.Add(Me.frameDados1)
        Me.Controls.Add(Me.lvwCancelarNF3e)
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
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.txtArquivo)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(946, 507)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(946, 507)
        Me.Name = "frmCancelarNF3E"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cancelar NF3E"
        Me.fmeGrupo.ResumeLayout(False)
        Me.fmeReferencia.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.fmeAux.ResumeLayout(False)
        Me.fmeAux.PerformLayout()
        Me.frameDados1.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents cmdCancelar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Friend WithEvents fbd1 As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents fmeGrupo As System.Windows.Forms.GroupBox
    Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents fmeReferencia As System.Windows.Forms.GroupBox
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Public WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents fmeAux As System.Windows.Forms.GroupBox
    Friend WithEvents txtNF3E As System.Windows.Forms.TextBox
    Public WithEvents lvwCancelarNF3e As System.Windows.Forms.ListView
    Public WithEvents frameDados1 As System.Windows.Forms.Panel
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Friend WithEvents txtObservacao As System.Windows.Forms.RichTextBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtNF As System.Windows.Forms.TextBox
    Public WithEvents labelNF As System.Windows.Forms.Label
    Public WithEvents labelObservacao As System.Windows.Forms.Label
End Class
