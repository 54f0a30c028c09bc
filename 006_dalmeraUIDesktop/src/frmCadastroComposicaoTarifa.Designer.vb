<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCadastroComposicaoTarifa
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
	Public WithEvents txtDescricao As System.Windows.Forms.TextBox
	Public WithEvents txtPercentual As System.Windows.Forms.TextBox
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdLocalizar As System.Windows.Forms.Button
	Public WithEvents cmbData As System.Windows.Forms.ComboBox
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroComposicaoTarifa))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtDescricao = New System.Windows.Forms.TextBox()
		Me.txtPercentual = New System.Windows.Forms.TextBox()
		Me.cmdSalvar = New System.Windows.Forms.Button()
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.cmdLocalizar = New System.Windows.Forms.Button()
		Me.cmbData = New System.Windows.Forms.ComboBox()
		Me.cmdExcluir = New System.Windows.Forms.Button()
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
		Me._lblAux_3 = New System.Windows.Forms.Label()
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.CachedrptCroquiOSMedidor1 = New dalmera.UI.Desktop.CachedrptCroquiOSMedidor()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtDescricao
		'
		Me.txtDescricao.AcceptsReturn = True
		Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
		Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescricao.Location = New System.Drawing.Point(63, 66)
		Me.txtDescricao.MaxLength = 255
		Me.txtDescricao.Name = "txtDescricao"
		Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescricao.Size = New System.Drawing.Size(559, 21)
		Me.txtDescricao.TabIndex = 6
		'
		'txtPercentual
		'
		Me.txtPercentual.AcceptsReturn = True
		Me.txtPercentual.BackColor = System.Drawing.SystemColors.Window
		Me.txtPercentual.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtPercentual.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPercentual.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPercentual.Location = New System.Drawing.Point(429, 11)
		Me.txtPercentual.MaxLength = 0
		Me.txtPercentual.Name = "txtPercentual"
		Me.txtPercentual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPercentual.Size = New System.Drawing.Size(52, 14)
		Me.txtPercentual.TabIndex = 8
		Me.txtPercentual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPercentual.Visible = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(272, 5)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 2
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(549, 5)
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
		Me.cmdLocalizar.Location = New System.Drawing.Point(199, 5)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
		Me.cmdLocalizar.TabIndex = 1
		Me.cmdLocalizar.Text = "&Localizar"
		Me.cmdLocalizar.UseVisualStyleBackColor = False
		'
		'cmbData
		'
		Me.cmbData.BackColor = System.Drawing.SystemColors.Window
		Me.cmbData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbData.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbData.Location = New System.Drawing.Point(6, 8)
		Me.cmbData.Name = "cmbData"
		Me.cmbData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbData.Size = New System.Drawing.Size(190, 21)
		Me.cmbData.TabIndex = 0
		'
		'cmdExcluir
		'
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(345, 5)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 3
		Me.cmdExcluir.Text = "&Excluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		'
		'mfgDados
		'
		Me.mfgDados.Location = New System.Drawing.Point(6, 92)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(618, 183)
		Me.mfgDados.TabIndex = 7
		'
		'_lblAux_3
		'
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(6, 69)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(61, 14)
		Me._lblAux_3.TabIndex = 5
		Me._lblAux_3.Text = "Descrição:"
		'
		'frmCadastroComposicaoTarifa
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(629, 283)
		Me.ControlBox = False
		Me.Controls.Add(Me.txtDescricao)
		Me.Controls.Add(Me.txtPercentual)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdLocalizar)
		Me.Controls.Add(Me.cmbData)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.mfgDados)
		Me.Controls.Add(Me._lblAux_3)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(645, 322)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(645, 322)
		Me.Name = "frmCadastroComposicaoTarifa"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Componentes da Tarifa"
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents CachedrptCroquiOSMedidor1 As CachedrptCroquiOSMedidor
#End Region 
End Class
