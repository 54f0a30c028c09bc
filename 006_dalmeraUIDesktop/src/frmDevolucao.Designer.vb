<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevolucao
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
	Public WithEvents cmdImp As System.Windows.Forms.Button
	Public WithEvents cmdListagem As System.Windows.Forms.Button
	Public WithEvents cmdExec As System.Windows.Forms.Button
	Public WithEvents cmdDel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevolucao))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdImp = New System.Windows.Forms.Button
		Me.cmdListagem = New System.Windows.Forms.Button
		Me.cmdExec = New System.Windows.Forms.Button
		Me.Frame5 = New System.Windows.Forms.GroupBox
		Me.cmdDel = New System.Windows.Forms.Button
		Me.OptDevolver = New System.Windows.Forms.RadioButton
		Me.OptDevolvidos = New System.Windows.Forms.RadioButton
		Me.OptTodos = New System.Windows.Forms.RadioButton
		Me.txtValTot = New System.Windows.Forms.TextBox
		Me.cmdGeraLista = New System.Windows.Forms.Button
		Me.txtEntrada = New System.Windows.Forms.TextBox
		Me.mfgDevolucao = New AxMSFlexGridLib.AxMSFlexGrid
		Me.Label10 = New System.Windows.Forms.Label
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.Frame5.SuspendLayout()
		CType(Me.mfgDevolucao, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdImp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImp.Location = New System.Drawing.Point(54, 384)
		Me.cmdImp.Name = "cmdImp"
		Me.cmdImp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImp.Size = New System.Drawing.Size(117, 24)
		Me.cmdImp.TabIndex = 12
		Me.cmdImp.Text = "Recibo &Devolução"
		Me.cmdImp.UseVisualStyleBackColor = False
		Me.cmdListagem.BackColor = System.Drawing.SystemColors.Control
		Me.cmdListagem.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdListagem.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdListagem.Location = New System.Drawing.Point(382, 384)
		Me.cmdListagem.Name = "cmdListagem"
		Me.cmdListagem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdListagem.Size = New System.Drawing.Size(73, 24)
		Me.cmdListagem.TabIndex = 11
		Me.cmdListagem.Text = "&Listagem"
		Me.cmdListagem.UseVisualStyleBackColor = False
		Me.cmdExec.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExec.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExec.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExec.Location = New System.Drawing.Point(470, 384)
		Me.cmdExec.Name = "cmdExec"
		Me.cmdExec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExec.Size = New System.Drawing.Size(65, 24)
		Me.cmdExec.TabIndex = 6
		Me.cmdExec.Text = "&Registrar"
		Me.cmdExec.UseVisualStyleBackColor = False
		Me.Frame5.BackColor = System.Drawing.SystemColors.Control
		Me.Frame5.Controls.Add(Me.cmdDel)
		Me.Frame5.Controls.Add(Me.OptDevolver)
		Me.Frame5.Controls.Add(Me.OptDevolvidos)
		Me.Frame5.Controls.Add(Me.OptTodos)
		Me.Frame5.Controls.Add(Me.txtValTot)
		Me.Frame5.Controls.Add(Me.cmdGeraLista)
		Me.Frame5.Controls.Add(Me.txtEntrada)
		Me.Frame5.Controls.Add(Me.mfgDevolucao)
		Me.Frame5.Controls.Add(Me.Label10)
		Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame5.Location = New System.Drawing.Point(5, 2)
		Me.Frame5.Name = "Frame5"
		Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame5.Size = New System.Drawing.Size(942, 372)
		Me.Frame5.TabIndex = 0
		Me.Frame5.TabStop = False
		Me.Frame5.Text = "Lista de Devoluções"
		Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDel.Location = New System.Drawing.Point(6, 342)
		Me.cmdDel.Name = "cmdDel"
		Me.cmdDel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDel.Size = New System.Drawing.Size(90, 24)
		Me.cmdDel.TabIndex = 10
		Me.cmdDel.Text = "Remover Item"
		Me.cmdDel.UseVisualStyleBackColor = False
		Me.OptDevolver.BackColor = System.Drawing.SystemColors.Control
		Me.OptDevolver.Checked = True
		Me.OptDevolver.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptDevolver.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptDevolver.Location = New System.Drawing.Point(358, 23)
		Me.OptDevolver.Name = "OptDevolver"
		Me.OptDevolver.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptDevolver.Size = New System.Drawing.Size(81, 16)
		Me.OptDevolver.TabIndex = 9
		Me.OptDevolver.TabStop = True
		Me.OptDevolver.Text = "À devolver"
		Me.OptDevolver.UseVisualStyleBackColor = False
		Me.OptDevolvidos.BackColor = System.Drawing.SystemColors.Control
		Me.OptDevolvidos.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptDevolvidos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptDevolvidos.Location = New System.Drawing.Point(270, 23)
		Me.OptDevolvidos.Name = "OptDevolvidos"
		Me.OptDevolvidos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptDevolvidos.Size = New System.Drawing.Size(81, 15)
		Me.OptDevolvidos.TabIndex = 8
		Me.OptDevolvidos.TabStop = True
		Me.OptDevolvidos.Text = "Devolvidos"
		Me.OptDevolvidos.UseVisualStyleBackColor = False
		Me.OptTodos.BackColor = System.Drawing.SystemColors.Control
		Me.OptTodos.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptTodos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptTodos.Location = New System.Drawing.Point(206, 21)
		Me.OptTodos.Name = "OptTodos"
		Me.OptTodos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptTodos.Size = New System.Drawing.Size(57, 17)
		Me.OptTodos.TabIndex = 7
		Me.OptTodos.TabStop = True
		Me.OptTodos.Text = "Todos"
		Me.OptTodos.UseVisualStyleBackColor = False
		Me.txtValTot.AcceptsReturn = True
		Me.txtValTot.BackColor = System.Drawing.SystemColors.Menu
		Me.txtValTot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValTot.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValTot.Location = New System.Drawing.Point(467, 344)
		Me.txtValTot.MaxLength = 0
		Me.txtValTot.Name = "txtValTot"
		Me.txtValTot.ReadOnly = True
		Me.txtValTot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValTot.Size = New System.Drawing.Size(65, 21)
		Me.txtValTot.TabIndex = 3
		Me.txtValTot.Text = "0"
		Me.txtValTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.cmdGeraLista.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGeraLista.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGeraLista.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGeraLista.Location = New System.Drawing.Point(455, 18)
		Me.cmdGeraLista.Name = "cmdGeraLista"
		Me.cmdGeraLista.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGeraLista.Size = New System.Drawing.Size(73, 24)
		Me.cmdGeraLista.TabIndex = 2
		Me.cmdGeraLista.Text = "&Buscar"
		Me.cmdGeraLista.UseVisualStyleBackColor = False
		Me.txtEntrada.AcceptsReturn = True
		Me.txtEntrada.BackColor = System.Drawing.SystemColors.Window
		Me.txtEntrada.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtEntrada.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEntrada.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEntrada.Location = New System.Drawing.Point(252, 345)
		Me.txtEntrada.MaxLength = 0
		Me.txtEntrada.Name = "txtEntrada"
		Me.txtEntrada.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEntrada.Size = New System.Drawing.Size(113, 14)
		Me.txtEntrada.TabIndex = 1
		Me.txtEntrada.Visible = False
		Me.mfgDevolucao.Location = New System.Drawing.Point(9, 44)
		Me.mfgDevolucao.Name = "mfgDevolucao"
		Me.mfgDevolucao.OcxState = CType(resources.GetObject("mfgDevolucao.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDevolucao.Size = New System.Drawing.Size(926, 295)
		Me.mfgDevolucao.TabIndex = 4
		Me.Label10.AutoSize = True
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(370, 347)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(93, 13)
		Me.Label10.TabIndex = 5
		Me.Label10.Text = "Total Registros"
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(644, 384)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(65, 24)
		Me.cmdFechar.TabIndex = 13
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(957, 434)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdImp)
		Me.Controls.Add(Me.cmdListagem)
		Me.Controls.Add(Me.cmdExec)
		Me.Controls.Add(Me.Frame5)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(79, 68)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDevolucao"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Devoluções"
		Me.Frame5.ResumeLayout(False)
		Me.Frame5.PerformLayout()
		CType(Me.mfgDevolucao, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Public WithEvents OptDevolver As System.Windows.Forms.RadioButton
    Public WithEvents OptDevolvidos As System.Windows.Forms.RadioButton
    Public WithEvents OptTodos As System.Windows.Forms.RadioButton
    Public WithEvents txtValTot As System.Windows.Forms.TextBox
    Public WithEvents cmdGeraLista As System.Windows.Forms.Button
    Public WithEvents txtEntrada As System.Windows.Forms.TextBox
    Public WithEvents mfgDevolucao As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents cmdFechar As System.Windows.Forms.Button
#End Region
End Class
