<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroIluminacaoPublica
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
	Public WithEvents cmdFecharFrame As System.Windows.Forms.Button
	Public WithEvents cClasse As System.Windows.Forms.ComboBox
	Public WithEvents tValor As System.Windows.Forms.TextBox
	Public WithEvents tFaixaIni As System.Windows.Forms.TextBox
	Public WithEvents tFaixaFim As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cTipo As System.Windows.Forms.ComboBox
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents frameDados3 As System.Windows.Forms.Panel
	Public WithEvents frameDados2 As System.Windows.Forms.Panel
	Public WithEvents frameDados1 As System.Windows.Forms.Panel
	Public WithEvents btExcluir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents BtNovo As System.Windows.Forms.Button
	Public WithEvents cMunicip As System.Windows.Forms.ComboBox
	Public WithEvents BtBusca As System.Windows.Forms.Button
	Public WithEvents cData As System.Windows.Forms.ComboBox
	Public WithEvents labelMunicipio As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents framePesquisa As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frameDados1 = New System.Windows.Forms.Panel
		Me.frameDados2 = New System.Windows.Forms.Panel
		Me.frameDados3 = New System.Windows.Forms.Panel
		Me.cmdFecharFrame = New System.Windows.Forms.Button
		Me.cClasse = New System.Windows.Forms.ComboBox
		Me.tValor = New System.Windows.Forms.TextBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.tFaixaIni = New System.Windows.Forms.TextBox
		Me.tFaixaFim = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.cTipo = New System.Windows.Forms.ComboBox
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.btExcluir = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.BtNovo = New System.Windows.Forms.Button
		Me.framePesquisa = New System.Windows.Forms.GroupBox
		Me.lvwIluminacaoPublicas = New System.Windows.Forms.ListView
		Me.cMunicip = New System.Windows.Forms.ComboBox
		Me.BtBusca = New System.Windows.Forms.Button
		Me.cData = New System.Windows.Forms.ComboBox
		Me.labelMunicipio = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.frameDados1.SuspendLayout()
		Me.frameDados2.SuspendLayout()
		Me.frameDados3.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.framePesquisa.SuspendLayout()
		Me.SuspendLayout()
		Me.frameDados1.BackColor = System.Drawing.Color.White
		Me.frameDados1.Controls.Add(Me.frameDados2)
		Me.frameDados1.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameDados1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDados1.Location = New System.Drawing.Point(79, 151)
		Me.frameDados1.Name = "frameDados1"
		Me.frameDados1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDados1.Size = New System.Drawing.Size(347, 163)
		Me.frameDados1.TabIndex = 17
		Me.frameDados1.Visible = False
		Me.frameDados2.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.frameDados2.Controls.Add(Me.frameDados3)
		Me.frameDados2.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameDados2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDados2.Location = New System.Drawing.Point(1, 1)
		Me.frameDados2.Name = "frameDados2"
		Me.frameDados2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDados2.Size = New System.Drawing.Size(345, 161)
		Me.frameDados2.TabIndex = 18
		Me.frameDados3.BackColor = System.Drawing.SystemColors.Control
		Me.frameDados3.Controls.Add(Me.cmdFecharFrame)
		Me.frameDados3.Controls.Add(Me.cClasse)
		Me.frameDados3.Controls.Add(Me.tValor)
		Me.frameDados3.Controls.Add(Me.Frame1)
		Me.frameDados3.Controls.Add(Me.cTipo)
		Me.frameDados3.Controls.Add(Me.cmdSalvar)
		Me.frameDados3.Controls.Add(Me.Label5)
		Me.frameDados3.Controls.Add(Me.Label6)
		Me.frameDados3.Controls.Add(Me.Label7)
		Me.frameDados3.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameDados3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDados3.Location = New System.Drawing.Point(8, 8)
		Me.frameDados3.Name = "frameDados3"
		Me.frameDados3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDados3.Size = New System.Drawing.Size(329, 145)
		Me.frameDados3.TabIndex = 19
		Me.cmdFecharFrame.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFecharFrame.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFecharFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFecharFrame.Location = New System.Drawing.Point(248, 112)
		Me.cmdFecharFrame.Name = "cmdFecharFrame"
		Me.cmdFecharFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFecharFrame.Size = New System.Drawing.Size(65, 25)
		Me.cmdFecharFrame.TabIndex = 13
		Me.cmdFecharFrame.Text = "Fechar"
		Me.cmdFecharFrame.UseVisualStyleBackColor = False
		Me.cClasse.BackColor = System.Drawing.SystemColors.Window
		Me.cClasse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cClasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cClasse.Items.AddRange(New Object(){"Industrial", "Comercial", "Rural", "Poder Público Municipal", "Poder Público Estadual", "Poder Público Federal", "Serviço Público", "Consumo Próprio", "Residencial"})
		Me.cClasse.Location = New System.Drawing.Point(16, 32)
		Me.cClasse.Name = "cClasse"
		Me.cClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cClasse.Size = New System.Drawing.Size(153, 21)
		Me.cClasse.TabIndex = 7
		Me.tValor.AcceptsReturn = True
		Me.tValor.BackColor = System.Drawing.SystemColors.Window
		Me.tValor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tValor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tValor.Location = New System.Drawing.Point(184, 80)
		Me.tValor.MaxLength = 0
		Me.tValor.Name = "tValor"
		Me.tValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tValor.Size = New System.Drawing.Size(65, 21)
		Me.tValor.TabIndex = 11
		Me.tValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.tFaixaIni)
		Me.Frame1.Controls.Add(Me.tFaixaFim)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(16, 64)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(153, 73)
		Me.Frame1.TabIndex = 20
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Faixa de Consumo"
		Me.tFaixaIni.AcceptsReturn = True
		Me.tFaixaIni.BackColor = System.Drawing.SystemColors.Window
		Me.tFaixaIni.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tFaixaIni.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tFaixaIni.Location = New System.Drawing.Point(16, 40)
		Me.tFaixaIni.MaxLength = 0
		Me.tFaixaIni.Name = "tFaixaIni"
		Me.tFaixaIni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tFaixaIni.Size = New System.Drawing.Size(57, 21)
		Me.tFaixaIni.TabIndex = 8
		Me.tFaixaIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.tFaixaFim.AcceptsReturn = True
		Me.tFaixaFim.BackColor = System.Drawing.SystemColors.Window
		Me.tFaixaFim.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tFaixaFim.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tFaixaFim.Location = New System.Drawing.Point(80, 40)
		Me.tFaixaFim.MaxLength = 0
		Me.tFaixaFim.Name = "tFaixaFim"
		Me.tFaixaFim.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tFaixaFim.Size = New System.Drawing.Size(57, 21)
		Me.tFaixaFim.TabIndex = 9
		Me.tFaixaFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(44, 13)
		Me.Label3.TabIndex = 22
		Me.Label3.Text = "Inicial:"
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(72, 24)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(36, 13)
		Me.Label4.TabIndex = 21
		Me.Label4.Text = "Final:"
		Me.cTipo.BackColor = System.Drawing.SystemColors.Window
		Me.cTipo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cTipo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cTipo.Items.AddRange(New Object(){"Valor Fixo", "Percentual"})
		Me.cTipo.Location = New System.Drawing.Point(184, 32)
		Me.cTipo.Name = "cTipo"
		Me.cTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cTipo.Size = New System.Drawing.Size(129, 21)
		Me.cTipo.TabIndex = 10
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(184, 112)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(65, 25)
		Me.cmdSalvar.TabIndex = 12
		Me.cmdSalvar.TabStop = False
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(42, 13)
		Me.Label5.TabIndex = 25
		Me.Label5.Text = "Classe:"
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(184, 16)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(31, 13)
		Me.Label6.TabIndex = 24
		Me.Label6.Text = "Tipo:"
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(184, 64)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(35, 13)
		Me.Label7.TabIndex = 23
		Me.Label7.Text = "Valor:"
		Me.btExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btExcluir.Location = New System.Drawing.Point(80, 408)
		Me.btExcluir.Name = "btExcluir"
		Me.btExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btExcluir.Size = New System.Drawing.Size(73, 25)
		Me.btExcluir.TabIndex = 5
		Me.btExcluir.TabStop = False
		Me.btExcluir.Text = "Excluir"
		Me.btExcluir.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(424, 408)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 6
		Me.cmdFechar.TabStop = False
		Me.cmdFechar.Text = "Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.BtNovo.BackColor = System.Drawing.SystemColors.Control
		Me.BtNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtNovo.Location = New System.Drawing.Point(8, 408)
		Me.BtNovo.Name = "BtNovo"
		Me.BtNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtNovo.Size = New System.Drawing.Size(73, 25)
		Me.BtNovo.TabIndex = 4
		Me.BtNovo.TabStop = False
		Me.BtNovo.Text = "Nova Taxa"
		Me.BtNovo.UseVisualStyleBackColor = False
		Me.framePesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.framePesquisa.Controls.Add(Me.lvwIluminacaoPublicas)
		Me.framePesquisa.Controls.Add(Me.cMunicip)
		Me.framePesquisa.Controls.Add(Me.BtBusca)
		Me.framePesquisa.Controls.Add(Me.cData)
		Me.framePesquisa.Controls.Add(Me.labelMunicipio)
		Me.framePesquisa.Controls.Add(Me.Label2)
		Me.framePesquisa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framePesquisa.Location = New System.Drawing.Point(8, 8)
		Me.framePesquisa.Name = "framePesquisa"
		Me.framePesquisa.Padding = New System.Windows.Forms.Padding(0)
		Me.framePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framePesquisa.Size = New System.Drawing.Size(489, 393)
		Me.framePesquisa.TabIndex = 14
		Me.framePesquisa.TabStop = False
		Me.framePesquisa.Text = "Taxas Cadastradas Por Município"
		Me.lvwIluminacaoPublicas.BackColor = System.Drawing.SystemColors.Window
		Me.lvwIluminacaoPublicas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwIluminacaoPublicas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwIluminacaoPublicas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwIluminacaoPublicas.FullRowSelect = True
		Me.lvwIluminacaoPublicas.GridLines = True
		Me.lvwIluminacaoPublicas.HideSelection = False
		Me.lvwIluminacaoPublicas.Location = New System.Drawing.Point(8, 70)
		Me.lvwIluminacaoPublicas.Name = "lvwIluminacaoPublicas"
		Me.lvwIluminacaoPublicas.Size = New System.Drawing.Size(473, 310)
		Me.lvwIluminacaoPublicas.TabIndex = 17
		Me.lvwIluminacaoPublicas.UseCompatibleStateImageBehavior = False
		Me.lvwIluminacaoPublicas.View = System.Windows.Forms.View.Details
		Me.cMunicip.BackColor = System.Drawing.SystemColors.Window
		Me.cMunicip.Cursor = System.Windows.Forms.Cursors.Default
		Me.cMunicip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cMunicip.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cMunicip.Location = New System.Drawing.Point(8, 32)
		Me.cMunicip.Name = "cMunicip"
		Me.cMunicip.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cMunicip.Size = New System.Drawing.Size(313, 21)
		Me.cMunicip.TabIndex = 0
		Me.BtBusca.BackColor = System.Drawing.SystemColors.Control
		Me.BtBusca.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtBusca.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtBusca.Location = New System.Drawing.Point(432, 32)
		Me.BtBusca.Name = "BtBusca"
		Me.BtBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtBusca.Size = New System.Drawing.Size(49, 21)
		Me.BtBusca.TabIndex = 2
		Me.BtBusca.TabStop = False
		Me.BtBusca.Text = "Buscar"
		Me.BtBusca.UseVisualStyleBackColor = False
		Me.cData.BackColor = System.Drawing.SystemColors.Window
		Me.cData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cData.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cData.Location = New System.Drawing.Point(328, 32)
		Me.cData.Name = "cData"
		Me.cData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cData.Size = New System.Drawing.Size(97, 21)
		Me.cData.TabIndex = 1
		Me.labelMunicipio.AutoSize = True
		Me.labelMunicipio.BackColor = System.Drawing.SystemColors.Control
		Me.labelMunicipio.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelMunicipio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelMunicipio.Location = New System.Drawing.Point(3, 19)
		Me.labelMunicipio.Name = "labelMunicipio"
		Me.labelMunicipio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelMunicipio.Size = New System.Drawing.Size(63, 13)
		Me.labelMunicipio.TabIndex = 16
		Me.labelMunicipio.Text = "Município:"
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(325, 18)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(37, 13)
		Me.Label2.TabIndex = 15
		Me.Label2.Text = "Data:"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(505, 441)
		Me.ControlBox = False
		Me.Controls.Add(frameDados1)
		Me.Controls.Add(btExcluir)
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(BtNovo)
		Me.Controls.Add(framePesquisa)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(209, 155)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(521, 480)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(521, 480)
		Me.Name = "frmCadastroIluminacaoPublica"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Iluminação Publica"
		Me.frameDados1.ResumeLayout(false)
		Me.frameDados2.ResumeLayout(false)
		Me.frameDados3.ResumeLayout(false)
		Me.frameDados3.PerformLayout
		Me.Frame1.ResumeLayout(false)
		Me.Frame1.PerformLayout
		Me.framePesquisa.ResumeLayout(false)
		Me.framePesquisa.PerformLayout
		Me.ResumeLayout(false)

End Sub
	Public WithEvents lvwIluminacaoPublicas As System.Windows.Forms.ListView
#End Region 
End Class
