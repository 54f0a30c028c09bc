<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroMetasIndicadores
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
	Public WithEvents cmdBusca As System.Windows.Forms.Button
    Public WithEvents txtFecMes As System.Windows.Forms.TextBox
	Public WithEvents txtDecMes As System.Windows.Forms.TextBox
	Public WithEvents txtFecTri As System.Windows.Forms.TextBox
	Public WithEvents txtDecTri As System.Windows.Forms.TextBox
	Public WithEvents txtFecAnual As System.Windows.Forms.TextBox
	Public WithEvents txtDecAnual As System.Windows.Forms.TextBox
	Public WithEvents txtAno As System.Windows.Forms.TextBox
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroMetasIndicadores))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdBusca = New System.Windows.Forms.Button
		Me.txtFecMes = New System.Windows.Forms.TextBox
		Me.txtDecMes = New System.Windows.Forms.TextBox
		Me.txtFecTri = New System.Windows.Forms.TextBox
		Me.txtDecTri = New System.Windows.Forms.TextBox
		Me.txtFecAnual = New System.Windows.Forms.TextBox
		Me.txtDecAnual = New System.Windows.Forms.TextBox
		Me.txtAno = New System.Windows.Forms.TextBox
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdNovo = New System.Windows.Forms.Button
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdBusca.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBusca.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBusca.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBusca.Image = CType(resources.GetObject("cmdBusca.Image"), System.Drawing.Image)
		Me.cmdBusca.Location = New System.Drawing.Point(121, 39)
		Me.cmdBusca.Name = "cmdBusca"
		Me.cmdBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBusca.Size = New System.Drawing.Size(25, 25)
		Me.cmdBusca.TabIndex = 16
		Me.cmdBusca.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBusca.UseVisualStyleBackColor = False
        Me.txtFecMes.AcceptsReturn = True
		Me.txtFecMes.BackColor = System.Drawing.SystemColors.Window
		Me.txtFecMes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFecMes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFecMes.Location = New System.Drawing.Point(124, 133)
		Me.txtFecMes.MaxLength = 0
		Me.txtFecMes.Name = "txtFecMes"
		Me.txtFecMes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFecMes.Size = New System.Drawing.Size(57, 21)
		Me.txtFecMes.TabIndex = 15
		Me.txtFecMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtDecMes.AcceptsReturn = True
		Me.txtDecMes.BackColor = System.Drawing.SystemColors.Window
		Me.txtDecMes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDecMes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDecMes.Location = New System.Drawing.Point(59, 133)
		Me.txtDecMes.MaxLength = 0
		Me.txtDecMes.Name = "txtDecMes"
		Me.txtDecMes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDecMes.Size = New System.Drawing.Size(57, 21)
		Me.txtDecMes.TabIndex = 14
		Me.txtDecMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFecTri.AcceptsReturn = True
		Me.txtFecTri.BackColor = System.Drawing.SystemColors.Window
		Me.txtFecTri.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFecTri.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFecTri.Location = New System.Drawing.Point(124, 107)
		Me.txtFecTri.MaxLength = 0
		Me.txtFecTri.Name = "txtFecTri"
		Me.txtFecTri.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFecTri.Size = New System.Drawing.Size(57, 21)
		Me.txtFecTri.TabIndex = 12
		Me.txtFecTri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtDecTri.AcceptsReturn = True
		Me.txtDecTri.BackColor = System.Drawing.SystemColors.Window
		Me.txtDecTri.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDecTri.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDecTri.Location = New System.Drawing.Point(59, 107)
		Me.txtDecTri.MaxLength = 0
		Me.txtDecTri.Name = "txtDecTri"
		Me.txtDecTri.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDecTri.Size = New System.Drawing.Size(57, 21)
		Me.txtDecTri.TabIndex = 11
		Me.txtDecTri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFecAnual.AcceptsReturn = True
		Me.txtFecAnual.BackColor = System.Drawing.SystemColors.Window
		Me.txtFecAnual.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFecAnual.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFecAnual.Location = New System.Drawing.Point(124, 80)
		Me.txtFecAnual.MaxLength = 0
		Me.txtFecAnual.Name = "txtFecAnual"
		Me.txtFecAnual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFecAnual.Size = New System.Drawing.Size(57, 21)
		Me.txtFecAnual.TabIndex = 9
		Me.txtFecAnual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtDecAnual.AcceptsReturn = True
		Me.txtDecAnual.BackColor = System.Drawing.SystemColors.Window
		Me.txtDecAnual.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDecAnual.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDecAnual.Location = New System.Drawing.Point(59, 80)
		Me.txtDecAnual.MaxLength = 0
		Me.txtDecAnual.Name = "txtDecAnual"
		Me.txtDecAnual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDecAnual.Size = New System.Drawing.Size(57, 21)
		Me.txtDecAnual.TabIndex = 8
		Me.txtDecAnual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtAno.AcceptsReturn = True
		Me.txtAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAno.Location = New System.Drawing.Point(59, 41)
		Me.txtAno.MaxLength = 4
		Me.txtAno.Name = "txtAno"
		Me.txtAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAno.Size = New System.Drawing.Size(57, 21)
		Me.txtAno.TabIndex = 4
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(76, 3)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 1
		Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(149, 3)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 2
		Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(3, 3)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 0
		Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(6, 45)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(30, 13)
		Me._lblAux_5.TabIndex = 3
		Me._lblAux_5.Text = "Ano:"
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(5, 137)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_4.TabIndex = 13
		Me._lblAux_4.Text = "Mensal:"
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(4, 111)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(58, 13)
		Me._lblAux_3.TabIndex = 10
		Me._lblAux_3.Text = "Trimestral:"
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(6, 84)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_2.TabIndex = 7
		Me._lblAux_2.Text = "Anual:"
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(56, 65)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(27, 13)
		Me._lblAux_0.TabIndex = 5
		Me._lblAux_0.Text = "DEC"
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(121, 65)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(26, 13)
		Me._lblAux_1.TabIndex = 6
		Me._lblAux_1.Text = "FEC"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(224, 170)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdBusca)
        Me.Controls.Add(Me.txtFecMes)
        Me.Controls.Add(Me.txtDecMes)
        Me.Controls.Add(Me.txtFecTri)
        Me.Controls.Add(Me.txtDecTri)
        Me.Controls.Add(Me.txtFecAnual)
        Me.Controls.Add(Me.txtDecAnual)
        Me.Controls.Add(Me.txtAno)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me._lblAux_5)
        Me.Controls.Add(Me._lblAux_4)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me._lblAux_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(240, 209)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(240, 209)
        Me.Name = "frmCadastroMetasIndicadores"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Metas de Dec e Fec"
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
