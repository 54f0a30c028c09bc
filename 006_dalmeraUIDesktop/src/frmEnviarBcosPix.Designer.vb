<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEnviarBcosPix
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
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents cbProcessar As System.Windows.Forms.Button
	Public WithEvents chkTrans As System.Windows.Forms.CheckBox
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents LVRota As System.Windows.Forms.ListView
	Public WithEvents pgb As System.Windows.Forms.ProgressBar
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblZlc As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblQtde As System.Windows.Forms.Label
	Public WithEvents lblValorTotal As System.Windows.Forms.Label
	Public WithEvents lblTotal As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblUCDados As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtMesAno = New System.Windows.Forms.TextBox
		Me.cbProcessar = New System.Windows.Forms.Button
		Me.chkTrans = New System.Windows.Forms.CheckBox
		Me.cmdGerar = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.LVRota = New System.Windows.Forms.ListView
		Me.pgb = New System.Windows.Forms.ProgressBar
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me.lblZlc = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblQtde = New System.Windows.Forms.Label
		Me.lblValorTotal = New System.Windows.Forms.Label
		Me.lblTotal = New System.Windows.Forms.Label
		Me.lblMesAno = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblUCDados = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.chktodas = New System.Windows.Forms.CheckBox
		Me.fbdBanco = New System.Windows.Forms.FolderBrowserDialog
		Me.chkporrota = New System.Windows.Forms.CheckBox
		Me.optA = New System.Windows.Forms.RadioButton
		Me.optB = New System.Windows.Forms.RadioButton
		CType(Me.lblUCDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(145, 34)
		Me.txtConta.MaxLength = 0
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(57, 21)
		Me.txtConta.TabIndex = 25
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(114, 34)
		Me.txtLivro.MaxLength = 0
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(29, 21)
		Me.txtLivro.TabIndex = 24
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(73, 34)
		Me.txtZona.MaxLength = 0
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(38, 21)
		Me.txtZona.TabIndex = 23
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtMesAno
		'
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.Location = New System.Drawing.Point(72, 8)
		Me.txtMesAno.MaxLength = 7
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.Size = New System.Drawing.Size(57, 21)
		Me.txtMesAno.TabIndex = 21
		'
		'cbProcessar
		'
		Me.cbProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cbProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cbProcessar.Location = New System.Drawing.Point(84, 78)
		Me.cbProcessar.Name = "cbProcessar"
		Me.cbProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbProcessar.Size = New System.Drawing.Size(62, 25)
		Me.cbProcessar.TabIndex = 10
		Me.cbProcessar.Text = "Processar"
		Me.cbProcessar.UseVisualStyleBackColor = False
		'
		'chkTrans
		'
		Me.chkTrans.BackColor = System.Drawing.SystemColors.Control
		Me.chkTrans.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTrans.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTrans.Location = New System.Drawing.Point(283, 38)
		Me.chkTrans.Name = "chkTrans"
		Me.chkTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTrans.Size = New System.Drawing.Size(103, 17)
		Me.chkTrans.TabIndex = 8
		Me.chkTrans.Text = "Em faturamento"
		Me.chkTrans.UseVisualStyleBackColor = False
		Me.chkTrans.Visible = False
		'
		'cmdGerar
		'
		Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGerar.Enabled = False
		Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGerar.Location = New System.Drawing.Point(244, 318)
		Me.cmdGerar.Name = "cmdGerar"
		Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGerar.Size = New System.Drawing.Size(71, 25)
		Me.cmdGerar.TabIndex = 27
		Me.cmdGerar.Text = "&Enviar"
		Me.cmdGerar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(323, 318)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(71, 25)
		Me.cmdFechar.TabIndex = 13
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'LVRota
		'
		Me.LVRota.BackColor = System.Drawing.SystemColors.Window
		Me.LVRota.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LVRota.CheckBoxes = True
		Me.LVRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LVRota.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LVRota.HideSelection = False
		Me.LVRota.LabelEdit = True
		Me.LVRota.LabelWrap = False
		Me.LVRota.Location = New System.Drawing.Point(13, 120)
		Me.LVRota.Name = "LVRota"
		Me.LVRota.Size = New System.Drawing.Size(383, 141)
		Me.LVRota.TabIndex = 11
		Me.LVRota.TabStop = False
		Me.LVRota.UseCompatibleStateImageBehavior = False
		Me.LVRota.View = System.Windows.Forms.View.List
		'
		'pgb
		'
		Me.pgb.Location = New System.Drawing.Point(15, 291)
		Me.pgb.Name = "pgb"
		Me.pgb.Size = New System.Drawing.Size(381, 12)
		Me.pgb.TabIndex = 15
		'
		'lblZlc
		'
		Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
		Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblZlc.Location = New System.Drawing.Point(18, 37)
		Me.lblZlc.Name = "lblZlc"
		Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZlc.Size = New System.Drawing.Size(38, 13)
		Me.lblZlc.TabIndex = 26
		Me.lblZlc.Text = "Z.L.C:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(138, 289)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(5, 14)
		Me.Label1.TabIndex = 19
		Me.Label1.Text = "/"
		'
		'lblQtde
		'
		Me.lblQtde.BackColor = System.Drawing.SystemColors.Control
		Me.lblQtde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblQtde.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblQtde.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblQtde.Location = New System.Drawing.Point(152, 323)
		Me.lblQtde.Name = "lblQtde"
		Me.lblQtde.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblQtde.Size = New System.Drawing.Size(74, 18)
		Me.lblQtde.TabIndex = 18
		Me.lblQtde.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblQtde.Visible = False
		'
		'lblValorTotal
		'
		Me.lblValorTotal.BackColor = System.Drawing.SystemColors.Control
		Me.lblValorTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblValorTotal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblValorTotal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblValorTotal.Location = New System.Drawing.Point(59, 323)
		Me.lblValorTotal.Name = "lblValorTotal"
		Me.lblValorTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblValorTotal.Size = New System.Drawing.Size(74, 18)
		Me.lblValorTotal.TabIndex = 17
		Me.lblValorTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblValorTotal.Visible = False
		'
		'lblTotal
		'
		Me.lblTotal.BackColor = System.Drawing.SystemColors.Control
		Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTotal.Location = New System.Drawing.Point(15, 327)
		Me.lblTotal.Name = "lblTotal"
		Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTotal.Size = New System.Drawing.Size(41, 14)
		Me.lblTotal.TabIndex = 16
		Me.lblTotal.Text = "Total:"
		Me.lblTotal.Visible = False
		'
		'lblMesAno
		'
		Me.lblMesAno.AutoSize = True
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(16, 11)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
		Me.lblMesAno.TabIndex = 0
		Me.lblMesAno.Text = "Mês/Ano:"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(15, 104)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(98, 13)
		Me.Label2.TabIndex = 14
		Me.Label2.Text = "Selecione as rotas:"
		'
		'chktodas
		'
		Me.chktodas.AutoSize = True
		Me.chktodas.Location = New System.Drawing.Point(15, 267)
		Me.chktodas.Name = "chktodas"
		Me.chktodas.Size = New System.Drawing.Size(147, 17)
		Me.chktodas.TabIndex = 27
		Me.chktodas.Text = "Selecionar todas as rotas"
		Me.chktodas.UseVisualStyleBackColor = True
		'
		'chkporrota
		'
		Me.chkporrota.AutoSize = True
		Me.chkporrota.Location = New System.Drawing.Point(15, 83)
		Me.chkporrota.Name = "chkporrota"
		Me.chkporrota.Size = New System.Drawing.Size(68, 17)
		Me.chkporrota.TabIndex = 31
		Me.chkporrota.Text = "Por Rota"
		Me.chkporrota.UseVisualStyleBackColor = True
		'
		'optA
		'
		Me.optA.AutoSize = True
		Me.optA.Location = New System.Drawing.Point(15, 61)
		Me.optA.Name = "optA"
		Me.optA.Size = New System.Drawing.Size(64, 17)
		Me.optA.TabIndex = 32
		Me.optA.Text = "Grupo A"
		Me.optA.UseVisualStyleBackColor = True
		'
		'optB
		'
		Me.optB.AutoSize = True
		Me.optB.Checked = True
		Me.optB.Location = New System.Drawing.Point(90, 61)
		Me.optB.Name = "optB"
		Me.optB.Size = New System.Drawing.Size(63, 17)
		Me.optB.TabIndex = 26
		Me.optB.TabStop = True
		Me.optB.Text = "Grupa B"
		Me.optB.UseVisualStyleBackColor = True
		'
		'FrmEnviarBcosPix
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(406, 350)
		Me.ControlBox = False
		Me.Controls.Add(Me.optB)
		Me.Controls.Add(Me.optA)
		Me.Controls.Add(Me.chkporrota)
		Me.Controls.Add(Me.chktodas)
		Me.Controls.Add(Me.txtConta)
		Me.Controls.Add(Me.txtLivro)
		Me.Controls.Add(Me.txtZona)
		Me.Controls.Add(Me.txtMesAno)
		Me.Controls.Add(Me.cbProcessar)
		Me.Controls.Add(Me.chkTrans)
		Me.Controls.Add(Me.cmdGerar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.LVRota)
		Me.Controls.Add(Me.pgb)
		Me.Controls.Add(Me.lblZlc)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblQtde)
		Me.Controls.Add(Me.lblValorTotal)
		Me.Controls.Add(Me.lblTotal)
		Me.Controls.Add(Me.lblMesAno)
		Me.Controls.Add(Me.Label2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(121, 99)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(422, 389)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(422, 389)
		Me.Name = "FrmEnviarBcosPix"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Envio Pix \ Boleto - Automático"
		CType(Me.lblUCDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents chktodas As System.Windows.Forms.CheckBox
	Friend WithEvents fbdBanco As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents chkporrota As System.Windows.Forms.CheckBox
	Friend WithEvents optA As System.Windows.Forms.RadioButton
	Friend WithEvents optB As System.Windows.Forms.RadioButton
#End Region
End Class
