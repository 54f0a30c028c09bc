<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEstornaBaixas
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
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents txtMotivo As System.Windows.Forms.TextBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents lblDataPgto As System.Windows.Forms.Label
	Public WithEvents lblDsBanco As System.Windows.Forms.Label
	Public WithEvents lblIdBanco As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEstornaBaixas))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.txtMotivo = New System.Windows.Forms.TextBox()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.lblDataPgto = New System.Windows.Forms.Label()
        Me.lblDsBanco = New System.Windows.Forms.Label()
        Me.lblIdBanco = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_9 = New System.Windows.Forms.GroupBox()
        Me.chktodos = New System.Windows.Forms.CheckBox()
        Me.lvsfaturas = New System.Windows.Forms.ListView()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me.txtTotReg = New System.Windows.Forms.TextBox()
        Me.txtValTot = New System.Windows.Forms.TextBox()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_9.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
        Me.cmdSalvar.Location = New System.Drawing.Point(523, 401)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 57)
        Me.cmdSalvar.TabIndex = 5
        Me.cmdSalvar.Text = "&Estornar"
        Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'txtMotivo
        '
        Me.txtMotivo.AcceptsReturn = True
        Me.txtMotivo.BackColor = System.Drawing.SystemColors.Window
        Me.txtMotivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMotivo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMotivo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMotivo.Location = New System.Drawing.Point(3, 39)
        Me.txtMotivo.MaxLength = 0
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMotivo.Size = New System.Drawing.Size(625, 23)
        Me.txtMotivo.TabIndex = 4
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(618, 401)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 6
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(3, 26)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(49, 13)
        Me._lblAux_0.TabIndex = 3
        Me._lblAux_0.Text = "Motivo:"
        '
        'lblDataPgto
        '
        Me.lblDataPgto.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataPgto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDataPgto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataPgto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataPgto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDataPgto.Location = New System.Drawing.Point(597, 3)
        Me.lblDataPgto.Name = "lblDataPgto"
        Me.lblDataPgto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataPgto.Size = New System.Drawing.Size(107, 18)
        Me.lblDataPgto.TabIndex = 2
        Me.lblDataPgto.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDsBanco
        '
        Me.lblDsBanco.BackColor = System.Drawing.SystemColors.Control
        Me.lblDsBanco.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDsBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDsBanco.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDsBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDsBanco.Location = New System.Drawing.Point(67, 3)
        Me.lblDsBanco.Name = "lblDsBanco"
        Me.lblDsBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDsBanco.Size = New System.Drawing.Size(529, 18)
        Me.lblDsBanco.TabIndex = 1
        '
        'lblIdBanco
        '
        Me.lblIdBanco.BackColor = System.Drawing.SystemColors.Control
        Me.lblIdBanco.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIdBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIdBanco.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblIdBanco.Location = New System.Drawing.Point(3, 3)
        Me.lblIdBanco.Name = "lblIdBanco"
        Me.lblIdBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIdBanco.Size = New System.Drawing.Size(63, 18)
        Me.lblIdBanco.TabIndex = 0
        Me.lblIdBanco.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_fmeAux_9
        '
        Me._fmeAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_9.Controls.Add(Me.chktodos)
        Me._fmeAux_9.Controls.Add(Me.lvsfaturas)
        Me._fmeAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fmeAux_9.Location = New System.Drawing.Point(7, 81)
        Me._fmeAux_9.Name = "_fmeAux_9"
        Me._fmeAux_9.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_9.Size = New System.Drawing.Size(693, 314)
        Me._fmeAux_9.TabIndex = 63
        Me._fmeAux_9.TabStop = False
        Me._fmeAux_9.Text = "Faturas"
        '
        'chktodos
        '
        Me.chktodos.AutoSize = True
        Me.chktodos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodos.Location = New System.Drawing.Point(13, 17)
        Me.chktodos.Name = "chktodos"
        Me.chktodos.Size = New System.Drawing.Size(60, 17)
        Me.chktodos.TabIndex = 24
        Me.chktodos.Text = "Todos"
        Me.chktodos.UseVisualStyleBackColor = True
        '
        'lvsfaturas
        '
        Me.lvsfaturas.BackColor = System.Drawing.SystemColors.Window
        Me.lvsfaturas.CheckBoxes = True
        Me.lvsfaturas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsfaturas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsfaturas.FullRowSelect = True
        Me.lvsfaturas.GridLines = True
        Me.lvsfaturas.HideSelection = False
        Me.lvsfaturas.LabelWrap = False
        Me.lvsfaturas.Location = New System.Drawing.Point(8, 39)
        Me.lvsfaturas.Name = "lvsfaturas"
        Me.lvsfaturas.Size = New System.Drawing.Size(676, 253)
        Me.lvsfaturas.TabIndex = 23
        Me.lvsfaturas.UseCompatibleStateImageBehavior = False
        Me.lvsfaturas.View = System.Windows.Forms.View.Details
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(8, 16)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(687, 83)
        Me.mfgDados.TabIndex = 8
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_8.Location = New System.Drawing.Point(374, 271)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_8.TabIndex = 9
        Me._lblAux_8.Text = "Qtde:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_9.Location = New System.Drawing.Point(536, 271)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_9.TabIndex = 11
        Me._lblAux_9.Text = "Total:"
        '
        'txtTotReg
        '
        Me.txtTotReg.AcceptsReturn = True
        Me.txtTotReg.BackColor = System.Drawing.SystemColors.Menu
        Me.txtTotReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotReg.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotReg.Location = New System.Drawing.Point(403, 265)
        Me.txtTotReg.MaxLength = 0
        Me.txtTotReg.Name = "txtTotReg"
        Me.txtTotReg.ReadOnly = True
        Me.txtTotReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotReg.Size = New System.Drawing.Size(121, 23)
        Me.txtTotReg.TabIndex = 10
        Me.txtTotReg.TabStop = False
        Me.txtTotReg.Text = "0"
        Me.txtTotReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValTot
        '
        Me.txtValTot.AcceptsReturn = True
        Me.txtValTot.BackColor = System.Drawing.SystemColors.Menu
        Me.txtValTot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValTot.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValTot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValTot.Location = New System.Drawing.Point(574, 265)
        Me.txtValTot.MaxLength = 0
        Me.txtValTot.Name = "txtValTot"
        Me.txtValTot.ReadOnly = True
        Me.txtValTot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValTot.Size = New System.Drawing.Size(121, 23)
        Me.txtValTot.TabIndex = 12
        Me.txtValTot.TabStop = False
        Me.txtValTot.Text = "0,00"
        Me.txtValTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.txtValTot)
        Me._fmeAux_2.Controls.Add(Me.txtTotReg)
        Me._fmeAux_2.Controls.Add(Me.mfgDados)
        Me._fmeAux_2.Controls.Add(Me._lblAux_9)
        Me._fmeAux_2.Controls.Add(Me._lblAux_8)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fmeAux_2.Location = New System.Drawing.Point(727, 274)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(62, 52)
        Me._fmeAux_2.TabIndex = 7
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Faturas"
        '
        'frmEstornaBaixas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(714, 473)
        Me.ControlBox = False
        Me.Controls.Add(Me._fmeAux_9)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.txtMotivo)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me.lblDataPgto)
        Me.Controls.Add(Me.lblDsBanco)
        Me.Controls.Add(Me.lblIdBanco)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEstornaBaixas"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Estorna Baixas"
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_9.ResumeLayout(False)
        Me._fmeAux_9.PerformLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Public WithEvents _fmeAux_9 As System.Windows.Forms.GroupBox
    Friend WithEvents chktodos As System.Windows.Forms.CheckBox
    Public WithEvents lvsfaturas As System.Windows.Forms.ListView
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents _lblAux_9 As System.Windows.Forms.Label
	Public WithEvents txtTotReg As System.Windows.Forms.TextBox
	Public WithEvents txtValTot As System.Windows.Forms.TextBox
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
#End Region 
End Class
