<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntregaReaviso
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
	Public WithEvents chkApresentaFatura As System.Windows.Forms.CheckBox
	Public WithEvents chkEmissaoReaviso As System.Windows.Forms.CheckBox
	Public WithEvents cmdBuscar As System.Windows.Forms.Button
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents opbIndividual As System.Windows.Forms.RadioButton
	Public WithEvents opbRota As System.Windows.Forms.RadioButton
	Public WithEvents lsvRotas As System.Windows.Forms.ListView
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents cmdRegistrar As System.Windows.Forms.Button
	Public WithEvents lvsReaviso As System.Windows.Forms.ListView
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents dtpEntrega As System.Windows.Forms.DateTimePicker
	Public WithEvents Image3 As System.Windows.Forms.PictureBox
	Public WithEvents Image2 As System.Windows.Forms.PictureBox
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents chktodosreg As CheckBox
    Public WithEvents chkTodasrotas As CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkApresentaFatura = New System.Windows.Forms.CheckBox()
        Me.chkEmissaoReaviso = New System.Windows.Forms.CheckBox()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.chkTodasrotas = New System.Windows.Forms.CheckBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.opbIndividual = New System.Windows.Forms.RadioButton()
        Me.opbRota = New System.Windows.Forms.RadioButton()
        Me.lsvRotas = New System.Windows.Forms.ListView()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdRegistrar = New System.Windows.Forms.Button()
        Me.lvsReaviso = New System.Windows.Forms.ListView()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.dtpEntrega = New System.Windows.Forms.DateTimePicker()
        Me.Image3 = New System.Windows.Forms.PictureBox()
        Me.Image2 = New System.Windows.Forms.PictureBox()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.chktodosreg = New System.Windows.Forms.CheckBox()
        Me._fmeAux_2.SuspendLayout()
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkApresentaFatura
        '
        Me.chkApresentaFatura.BackColor = System.Drawing.SystemColors.Control
        Me.chkApresentaFatura.Checked = True
        Me.chkApresentaFatura.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApresentaFatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkApresentaFatura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkApresentaFatura.Location = New System.Drawing.Point(214, 409)
        Me.chkApresentaFatura.Name = "chkApresentaFatura"
        Me.chkApresentaFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkApresentaFatura.Size = New System.Drawing.Size(232, 16)
        Me.chkApresentaFatura.TabIndex = 18
        Me.chkApresentaFatura.Text = "Data entrega pela apresentação da fatura"
        Me.chkApresentaFatura.UseVisualStyleBackColor = False
        Me.chkApresentaFatura.Visible = False
        '
        'chkEmissaoReaviso
        '
        Me.chkEmissaoReaviso.BackColor = System.Drawing.SystemColors.Control
        Me.chkEmissaoReaviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEmissaoReaviso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmissaoReaviso.Location = New System.Drawing.Point(10, 409)
        Me.chkEmissaoReaviso.Name = "chkEmissaoReaviso"
        Me.chkEmissaoReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmissaoReaviso.Size = New System.Drawing.Size(202, 16)
        Me.chkEmissaoReaviso.TabIndex = 17
        Me.chkEmissaoReaviso.Text = "Data entrega pela emissão do reaviso"
        Me.chkEmissaoReaviso.UseVisualStyleBackColor = False
        Me.chkEmissaoReaviso.Visible = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscar.Location = New System.Drawing.Point(520, 344)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscar.Size = New System.Drawing.Size(74, 25)
        Me.cmdBuscar.TabIndex = 7
        Me.cmdBuscar.Text = "Buscar "
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.chkTodasrotas)
        Me._fmeAux_2.Controls.Add(Me.txtZona)
        Me._fmeAux_2.Controls.Add(Me.txtLivro)
        Me._fmeAux_2.Controls.Add(Me.txtConta)
        Me._fmeAux_2.Controls.Add(Me.opbIndividual)
        Me._fmeAux_2.Controls.Add(Me.opbRota)
        Me._fmeAux_2.Controls.Add(Me.lsvRotas)
        Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(8, 224)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(598, 155)
        Me._fmeAux_2.TabIndex = 15
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Modo de Seleção "
        '
        'chkTodasrotas
        '
        Me.chkTodasrotas.BackColor = System.Drawing.SystemColors.Control
        Me.chkTodasrotas.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTodasrotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTodasrotas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTodasrotas.Location = New System.Drawing.Point(16, 105)
        Me.chkTodasrotas.Name = "chkTodasrotas"
        Me.chkTodasrotas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTodasrotas.Size = New System.Drawing.Size(202, 16)
        Me.chkTodasrotas.TabIndex = 23
        Me.chkTodasrotas.Text = "Marcar Todas as Rotas"
        Me.chkTodasrotas.UseVisualStyleBackColor = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(118, 129)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(33, 24)
        Me.txtZona.TabIndex = 4
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(150, 129)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(25, 24)
        Me.txtLivro.TabIndex = 5
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(174, 129)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(51, 24)
        Me.txtConta.TabIndex = 6
        '
        'opbIndividual
        '
        Me.opbIndividual.BackColor = System.Drawing.SystemColors.Control
        Me.opbIndividual.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbIndividual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbIndividual.Location = New System.Drawing.Point(13, 129)
        Me.opbIndividual.Name = "opbIndividual"
        Me.opbIndividual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbIndividual.Size = New System.Drawing.Size(99, 16)
        Me.opbIndividual.TabIndex = 3
        Me.opbIndividual.TabStop = True
        Me.opbIndividual.Text = "Identificador"
        Me.opbIndividual.UseVisualStyleBackColor = False
        '
        'opbRota
        '
        Me.opbRota.BackColor = System.Drawing.SystemColors.Control
        Me.opbRota.Checked = True
        Me.opbRota.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbRota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbRota.Location = New System.Drawing.Point(4, 16)
        Me.opbRota.Name = "opbRota"
        Me.opbRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbRota.Size = New System.Drawing.Size(128, 17)
        Me.opbRota.TabIndex = 1
        Me.opbRota.TabStop = True
        Me.opbRota.Text = "por Rota"
        Me.opbRota.UseVisualStyleBackColor = False
        '
        'lsvRotas
        '
        Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lsvRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvRotas.CheckBoxes = True
        Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvRotas.HideSelection = False
        Me.lsvRotas.LabelWrap = False
        Me.lsvRotas.Location = New System.Drawing.Point(13, 37)
        Me.lsvRotas.Name = "lsvRotas"
        Me.lsvRotas.Size = New System.Drawing.Size(578, 62)
        Me.lsvRotas.TabIndex = 2
        Me.lsvRotas.UseCompatibleStateImageBehavior = False
        Me.lsvRotas.View = System.Windows.Forms.View.List
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Location = New System.Drawing.Point(528, 392)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(74, 25)
        Me.cmdCancelar.TabIndex = 10
        Me.cmdCancelar.Text = "&Fechar"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdRegistrar
        '
        Me.cmdRegistrar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegistrar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegistrar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegistrar.Location = New System.Drawing.Point(449, 392)
        Me.cmdRegistrar.Name = "cmdRegistrar"
        Me.cmdRegistrar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegistrar.Size = New System.Drawing.Size(74, 25)
        Me.cmdRegistrar.TabIndex = 9
        Me.cmdRegistrar.Text = "&Registrar"
        Me.cmdRegistrar.UseVisualStyleBackColor = False
        '
        'lvsReaviso
        '
        Me.lvsReaviso.BackColor = System.Drawing.SystemColors.Window
        Me.lvsReaviso.CheckBoxes = True
        Me.lvsReaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsReaviso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsReaviso.FullRowSelect = True
        Me.lvsReaviso.GridLines = True
        Me.lvsReaviso.HideSelection = False
        Me.lvsReaviso.LabelWrap = False
        Me.lvsReaviso.Location = New System.Drawing.Point(6, 24)
        Me.lvsReaviso.Name = "lvsReaviso"
        Me.lvsReaviso.Size = New System.Drawing.Size(600, 132)
        Me.lvsReaviso.TabIndex = 11
        Me.lvsReaviso.UseCompatibleStateImageBehavior = False
        Me.lvsReaviso.View = System.Windows.Forms.View.Details
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(6, 201)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(558, 17)
        Me.ProgressBar.TabIndex = 12
        '
        'dtpEntrega
        '
        Me.dtpEntrega.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEntrega.Location = New System.Drawing.Point(104, 384)
        Me.dtpEntrega.Name = "dtpEntrega"
        Me.dtpEntrega.Size = New System.Drawing.Size(89, 24)
        Me.dtpEntrega.TabIndex = 8
        Me.dtpEntrega.Visible = False
        '
        'Image3
        '
        Me.Image3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image3.Location = New System.Drawing.Point(344, 112)
        Me.Image3.Name = "Image3"
        Me.Image3.Size = New System.Drawing.Size(9, 9)
        Me.Image3.TabIndex = 19
        Me.Image3.TabStop = False
        '
        'Image2
        '
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.Location = New System.Drawing.Point(440, 128)
        Me.Image2.Name = "Image2"
        Me.Image2.Size = New System.Drawing.Size(9, 9)
        Me.Image2.TabIndex = 20
        Me.Image2.TabStop = False
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Location = New System.Drawing.Point(432, 136)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(1, 1)
        Me.Image1.TabIndex = 21
        Me.Image1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 388)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(113, 17)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Data de Entrega:"
        Me.Label2.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(6, 181)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(600, 17)
        Me.lblInfo.TabIndex = 14
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(563, 201)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 13
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(203, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Reavisos pendentes de registro:"
        '
        'chktodosreg
        '
        Me.chktodosreg.BackColor = System.Drawing.SystemColors.Control
        Me.chktodosreg.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktodosreg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodosreg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktodosreg.Location = New System.Drawing.Point(10, 162)
        Me.chktodosreg.Name = "chktodosreg"
        Me.chktodosreg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktodosreg.Size = New System.Drawing.Size(202, 16)
        Me.chktodosreg.TabIndex = 22
        Me.chktodosreg.Text = "Marcar Todos os Reavisos"
        Me.chktodosreg.UseVisualStyleBackColor = False
        '
        'frmEntregaReaviso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(614, 427)
        Me.ControlBox = False
        Me.Controls.Add(Me.chktodosreg)
        Me.Controls.Add(Me.chkApresentaFatura)
        Me.Controls.Add(Me.chkEmissaoReaviso)
        Me.Controls.Add(Me.cmdBuscar)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdRegistrar)
        Me.Controls.Add(Me.lvsReaviso)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.dtpEntrega)
        Me.Controls.Add(Me.Image3)
        Me.Controls.Add(Me.Image2)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntregaReaviso"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrega de Reaviso"
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
