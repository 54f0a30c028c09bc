<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalizadorGeral
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form
	
	'O formulário substitui o método Dispose para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdLimpar As System.Windows.Forms.Button
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents cmdPesquisar As System.Windows.Forms.Button
	Public WithEvents txtValor As System.Windows.Forms.TextBox
	Public WithEvents cmdValor As System.Windows.Forms.Button
	Public WithEvents txtFiltro As System.Windows.Forms.TextBox
	Public WithEvents cmdOu As System.Windows.Forms.Button
	Public WithEvents cmdE As System.Windows.Forms.Button
	Public WithEvents cmdParFecha As System.Windows.Forms.Button
	Public WithEvents cmdParAbre As System.Windows.Forms.Button
	Public WithEvents cmdLike As System.Windows.Forms.Button
	Public WithEvents cmdEntre As System.Windows.Forms.Button
	Public WithEvents cmdDiferente As System.Windows.Forms.Button
	Public WithEvents cmdIgual As System.Windows.Forms.Button
	Public WithEvents cmdMaiorIgual As System.Windows.Forms.Button
	Public WithEvents cmdMenorIgual As System.Windows.Forms.Button
	Public WithEvents cmdMaior As System.Windows.Forms.Button
	Public WithEvents cmdMenor As System.Windows.Forms.Button
	Public WithEvents fmeComandos As System.Windows.Forms.Panel
	Public WithEvents _fmeAux_1 As System.Windows.Forms.Panel
	Public WithEvents _fmeAux_0 As System.Windows.Forms.Panel
	Public WithEvents lblInformacao As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique com o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocalizadorGeral))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._fmeAux_0 = New System.Windows.Forms.Panel
		Me.cmdLimpar = New System.Windows.Forms.Button
		Me.cmdCancelar = New System.Windows.Forms.Button
		Me.cmdPesquisar = New System.Windows.Forms.Button
		Me._fmeAux_1 = New System.Windows.Forms.Panel
		Me.lvwCampos = New System.Windows.Forms.ListView
		Me.txtValor = New System.Windows.Forms.TextBox
		Me.cmdValor = New System.Windows.Forms.Button
		Me.txtFiltro = New System.Windows.Forms.TextBox
		Me.fmeComandos = New System.Windows.Forms.Panel
		Me.cmdOu = New System.Windows.Forms.Button
		Me.cmdE = New System.Windows.Forms.Button
		Me.cmdParFecha = New System.Windows.Forms.Button
		Me.cmdParAbre = New System.Windows.Forms.Button
		Me.cmdLike = New System.Windows.Forms.Button
		Me.cmdEntre = New System.Windows.Forms.Button
		Me.cmdDiferente = New System.Windows.Forms.Button
		Me.cmdIgual = New System.Windows.Forms.Button
		Me.cmdMaiorIgual = New System.Windows.Forms.Button
		Me.cmdMenorIgual = New System.Windows.Forms.Button
		Me.cmdMaior = New System.Windows.Forms.Button
		Me.cmdMenor = New System.Windows.Forms.Button
		Me.lblInformacao = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
		Me.lvwDados = New System.Windows.Forms.ListView
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me.fmeComandos.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me._fmeAux_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._fmeAux_0.Controls.Add(Me.cmdLimpar)
		Me._fmeAux_0.Controls.Add(Me.cmdCancelar)
		Me._fmeAux_0.Controls.Add(Me.cmdPesquisar)
		Me._fmeAux_0.Controls.Add(Me._fmeAux_1)
		Me._fmeAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(3, 2)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(297, 439)
		Me._fmeAux_0.TabIndex = 0
		Me.cmdLimpar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLimpar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLimpar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLimpar.Location = New System.Drawing.Point(38, 376)
		Me.cmdLimpar.Name = "cmdLimpar"
		Me.cmdLimpar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLimpar.Size = New System.Drawing.Size(73, 25)
		Me.cmdLimpar.TabIndex = 19
		Me.cmdLimpar.Text = "&Limpar"
		Me.cmdLimpar.UseVisualStyleBackColor = False
		Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancelar.Location = New System.Drawing.Point(111, 376)
		Me.cmdCancelar.Name = "cmdCancelar"
		Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancelar.Size = New System.Drawing.Size(73, 25)
		Me.cmdCancelar.TabIndex = 20
		Me.cmdCancelar.Text = "&Cancelar"
		Me.cmdCancelar.UseVisualStyleBackColor = False
		Me.cmdPesquisar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPesquisar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPesquisar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPesquisar.Location = New System.Drawing.Point(184, 376)
		Me.cmdPesquisar.Name = "cmdPesquisar"
		Me.cmdPesquisar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPesquisar.Size = New System.Drawing.Size(73, 25)
		Me.cmdPesquisar.TabIndex = 21
		Me.cmdPesquisar.Text = "&Pesquisar"
		Me.cmdPesquisar.UseVisualStyleBackColor = False
		Me._fmeAux_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._fmeAux_1.Controls.Add(Me.lvwCampos)
		Me._fmeAux_1.Controls.Add(Me.txtValor)
		Me._fmeAux_1.Controls.Add(Me.cmdValor)
		Me._fmeAux_1.Controls.Add(Me.txtFiltro)
		Me._fmeAux_1.Controls.Add(Me.fmeComandos)
		Me._fmeAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(14, 10)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(267, 360)
		Me._fmeAux_1.TabIndex = 1
		Me.lvwCampos.BackColor = System.Drawing.SystemColors.Window
		Me.lvwCampos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwCampos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwCampos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwCampos.FullRowSelect = True
		Me.lvwCampos.GridLines = True
		Me.lvwCampos.HideSelection = False
		Me.lvwCampos.Location = New System.Drawing.Point(5, 6)
		Me.lvwCampos.Name = "lvwCampos"
		Me.lvwCampos.Size = New System.Drawing.Size(258, 100)
		Me.lvwCampos.TabIndex = 19
		Me.lvwCampos.UseCompatibleStateImageBehavior = False
		Me.lvwCampos.View = System.Windows.Forms.View.Details
		Me.txtValor.AcceptsReturn = True
		Me.txtValor.BackColor = System.Drawing.SystemColors.Window
		Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.Location = New System.Drawing.Point(5, 199)
		Me.txtValor.MaxLength = 0
		Me.txtValor.Name = "txtValor"
		Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValor.Size = New System.Drawing.Size(229, 21)
		Me.txtValor.TabIndex = 16
		Me.cmdValor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdValor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdValor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdValor.Image = CType(resources.GetObject("cmdValor.Image"), System.Drawing.Image)
		Me.cmdValor.Location = New System.Drawing.Point(234, 198)
		Me.cmdValor.Name = "cmdValor"
		Me.cmdValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdValor.Size = New System.Drawing.Size(29, 29)
		Me.cmdValor.TabIndex = 17
		Me.cmdValor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdValor.UseVisualStyleBackColor = False
		Me.txtFiltro.AcceptsReturn = True
		Me.txtFiltro.BackColor = System.Drawing.SystemColors.Control
		Me.txtFiltro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFiltro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFiltro.Location = New System.Drawing.Point(5, 233)
		Me.txtFiltro.MaxLength = 0
		Me.txtFiltro.Multiline = True
		Me.txtFiltro.Name = "txtFiltro"
		Me.txtFiltro.ReadOnly = True
		Me.txtFiltro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFiltro.Size = New System.Drawing.Size(258, 117)
		Me.txtFiltro.TabIndex = 18
		Me.txtFiltro.TabStop = False
		Me.txtFiltro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.fmeComandos.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.fmeComandos.Controls.Add(Me.cmdOu)
		Me.fmeComandos.Controls.Add(Me.cmdE)
		Me.fmeComandos.Controls.Add(Me.cmdParFecha)
		Me.fmeComandos.Controls.Add(Me.cmdParAbre)
		Me.fmeComandos.Controls.Add(Me.cmdLike)
		Me.fmeComandos.Controls.Add(Me.cmdEntre)
		Me.fmeComandos.Controls.Add(Me.cmdDiferente)
		Me.fmeComandos.Controls.Add(Me.cmdIgual)
		Me.fmeComandos.Controls.Add(Me.cmdMaiorIgual)
		Me.fmeComandos.Controls.Add(Me.cmdMenorIgual)
		Me.fmeComandos.Controls.Add(Me.cmdMaior)
		Me.fmeComandos.Controls.Add(Me.cmdMenor)
		Me.fmeComandos.Cursor = System.Windows.Forms.Cursors.Default
		Me.fmeComandos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fmeComandos.Location = New System.Drawing.Point(71, 96)
		Me.fmeComandos.Name = "fmeComandos"
		Me.fmeComandos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeComandos.Size = New System.Drawing.Size(126, 106)
		Me.fmeComandos.TabIndex = 3
		Me.cmdOu.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOu.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOu.Location = New System.Drawing.Point(92, 72)
		Me.cmdOu.Name = "cmdOu"
		Me.cmdOu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOu.Size = New System.Drawing.Size(29, 29)
		Me.cmdOu.TabIndex = 15
		Me.cmdOu.Text = "OU"
		Me.cmdOu.UseVisualStyleBackColor = False
		Me.cmdE.BackColor = System.Drawing.SystemColors.Control
		Me.cmdE.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdE.Location = New System.Drawing.Point(63, 72)
		Me.cmdE.Name = "cmdE"
		Me.cmdE.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdE.Size = New System.Drawing.Size(29, 29)
		Me.cmdE.TabIndex = 14
		Me.cmdE.Text = "E"
		Me.cmdE.UseVisualStyleBackColor = False
		Me.cmdParFecha.BackColor = System.Drawing.SystemColors.Control
		Me.cmdParFecha.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdParFecha.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParFecha.Location = New System.Drawing.Point(34, 72)
		Me.cmdParFecha.Name = "cmdParFecha"
		Me.cmdParFecha.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdParFecha.Size = New System.Drawing.Size(29, 29)
		Me.cmdParFecha.TabIndex = 13
		Me.cmdParFecha.Text = ")"
		Me.cmdParFecha.UseVisualStyleBackColor = False
		Me.cmdParAbre.BackColor = System.Drawing.SystemColors.Control
		Me.cmdParAbre.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdParAbre.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParAbre.Location = New System.Drawing.Point(5, 72)
		Me.cmdParAbre.Name = "cmdParAbre"
		Me.cmdParAbre.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdParAbre.Size = New System.Drawing.Size(29, 29)
		Me.cmdParAbre.TabIndex = 12
		Me.cmdParAbre.Text = "("
		Me.cmdParAbre.UseVisualStyleBackColor = False
		Me.cmdLike.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLike.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLike.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLike.Location = New System.Drawing.Point(92, 43)
		Me.cmdLike.Name = "cmdLike"
		Me.cmdLike.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLike.Size = New System.Drawing.Size(29, 29)
		Me.cmdLike.TabIndex = 11
		Me.cmdLike.Text = "*"
		Me.cmdLike.UseVisualStyleBackColor = False
		Me.cmdEntre.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEntre.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEntre.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEntre.Location = New System.Drawing.Point(63, 43)
		Me.cmdEntre.Name = "cmdEntre"
		Me.cmdEntre.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEntre.Size = New System.Drawing.Size(29, 29)
		Me.cmdEntre.TabIndex = 10
		Me.cmdEntre.Text = "[ ]"
		Me.cmdEntre.UseVisualStyleBackColor = False
		Me.cmdDiferente.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDiferente.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDiferente.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDiferente.Location = New System.Drawing.Point(34, 43)
		Me.cmdDiferente.Name = "cmdDiferente"
		Me.cmdDiferente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDiferente.Size = New System.Drawing.Size(29, 29)
		Me.cmdDiferente.TabIndex = 9
		Me.cmdDiferente.Text = "<>"
		Me.cmdDiferente.UseVisualStyleBackColor = False
		Me.cmdIgual.BackColor = System.Drawing.SystemColors.Control
		Me.cmdIgual.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdIgual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdIgual.Location = New System.Drawing.Point(5, 43)
		Me.cmdIgual.Name = "cmdIgual"
		Me.cmdIgual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdIgual.Size = New System.Drawing.Size(29, 29)
		Me.cmdIgual.TabIndex = 8
		Me.cmdIgual.Text = "="
		Me.cmdIgual.UseVisualStyleBackColor = False
		Me.cmdMaiorIgual.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMaiorIgual.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMaiorIgual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMaiorIgual.Location = New System.Drawing.Point(92, 14)
		Me.cmdMaiorIgual.Name = "cmdMaiorIgual"
		Me.cmdMaiorIgual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMaiorIgual.Size = New System.Drawing.Size(29, 29)
		Me.cmdMaiorIgual.TabIndex = 7
		Me.cmdMaiorIgual.Text = ">="
		Me.cmdMaiorIgual.UseVisualStyleBackColor = False
		Me.cmdMenorIgual.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMenorIgual.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMenorIgual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMenorIgual.Location = New System.Drawing.Point(63, 14)
		Me.cmdMenorIgual.Name = "cmdMenorIgual"
		Me.cmdMenorIgual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMenorIgual.Size = New System.Drawing.Size(29, 29)
		Me.cmdMenorIgual.TabIndex = 6
		Me.cmdMenorIgual.Text = "<="
		Me.cmdMenorIgual.UseVisualStyleBackColor = False
		Me.cmdMaior.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMaior.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMaior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMaior.Location = New System.Drawing.Point(34, 14)
		Me.cmdMaior.Name = "cmdMaior"
		Me.cmdMaior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMaior.Size = New System.Drawing.Size(29, 29)
		Me.cmdMaior.TabIndex = 5
		Me.cmdMaior.Text = ">"
		Me.cmdMaior.UseVisualStyleBackColor = False
		Me.cmdMenor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMenor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMenor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMenor.Location = New System.Drawing.Point(5, 14)
		Me.cmdMenor.Name = "cmdMenor"
		Me.cmdMenor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMenor.Size = New System.Drawing.Size(29, 29)
		Me.cmdMenor.TabIndex = 4
		Me.cmdMenor.Text = "<"
		Me.cmdMenor.UseVisualStyleBackColor = False
		Me.lblInformacao.BackColor = System.Drawing.Color.Transparent
		Me.lblInformacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInformacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInformacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInformacao.Location = New System.Drawing.Point(3, 441)
		Me.lblInformacao.Name = "lblInformacao"
		Me.lblInformacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInformacao.Size = New System.Drawing.Size(1008, 17)
		Me.lblInformacao.TabIndex = 23
		Me.lblInformacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lvwDados.BackColor = System.Drawing.SystemColors.Window
		Me.lvwDados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwDados.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwDados.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwDados.FullRowSelect = True
		Me.lvwDados.GridLines = True
		Me.lvwDados.HideSelection = False
		Me.lvwDados.Location = New System.Drawing.Point(300, 2)
		Me.lvwDados.Name = "lvwDados"
		Me.lvwDados.Size = New System.Drawing.Size(711, 440)
		Me.lvwDados.TabIndex = 24
		Me.lvwDados.UseCompatibleStateImageBehavior = False
		Me.lvwDados.View = System.Windows.Forms.View.Details
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1014, 458)
		Me.ControlBox = False
		Me.Controls.Add(Me.lvwDados)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.lblInformacao)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmLocalizadorGeral"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Pesquisar"
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me.fmeComandos.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents lvwCampos As System.Windows.Forms.ListView
	Public WithEvents lvwDados As System.Windows.Forms.ListView
#End Region 
End Class
