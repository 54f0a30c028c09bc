<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreencherEnderecos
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
	Public WithEvents imlAuxiliar As System.Windows.Forms.ImageList
	Public WithEvents TrvData As System.Windows.Forms.TreeView
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents txtCodEnd As System.Windows.Forms.TextBox
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents txtEstado As System.Windows.Forms.TextBox
	Public WithEvents txtCep As System.Windows.Forms.TextBox
	Public WithEvents txtCidade As System.Windows.Forms.TextBox
	Public WithEvents txtDistrito As System.Windows.Forms.TextBox
	Public WithEvents txtBairro As System.Windows.Forms.TextBox
	Public WithEvents txtLogradouro As System.Windows.Forms.TextBox
	Public WithEvents cmdConfirmar As System.Windows.Forms.Button
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreencherEnderecos))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.imlAuxiliar = New System.Windows.Forms.ImageList(Me.components)
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.TrvData = New System.Windows.Forms.TreeView()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.txtCodEnd = New System.Windows.Forms.TextBox()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.txtEstado = New System.Windows.Forms.TextBox()
        Me.txtCep = New System.Windows.Forms.TextBox()
        Me.txtCidade = New System.Windows.Forms.TextBox()
        Me.txtDistrito = New System.Windows.Forms.TextBox()
        Me.txtBairro = New System.Windows.Forms.TextBox()
        Me.txtLogradouro = New System.Windows.Forms.TextBox()
        Me.cmdConfirmar = New System.Windows.Forms.Button()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlAuxiliar
        '
        Me.imlAuxiliar.ImageStream = CType(resources.GetObject("imlAuxiliar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlAuxiliar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imlAuxiliar.Images.SetKeyName(0, "fechado")
        Me.imlAuxiliar.Images.SetKeyName(1, "aberto")
        Me.imlAuxiliar.Images.SetKeyName(2, "semiaberto")
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.TrvData)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(8, 7)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(565, 321)
        Me._fmeAux_1.TabIndex = 15
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Selecione o Endereço"
        '
        'TrvData
        '
        Me.TrvData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TrvData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrvData.FullRowSelect = True
        Me.TrvData.Indent = 29
        Me.TrvData.LabelEdit = True
        Me.TrvData.Location = New System.Drawing.Point(11, 17)
        Me.TrvData.MaximumSize = New System.Drawing.Size(540, 296)
        Me.TrvData.MinimumSize = New System.Drawing.Size(540, 296)
        Me.TrvData.Name = "TrvData"
        Me.TrvData.Size = New System.Drawing.Size(540, 296)
        Me.TrvData.TabIndex = 16
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtCodEnd)
        Me._fmeAux_0.Controls.Add(Me.cmdCancelar)
        Me._fmeAux_0.Controls.Add(Me.txtEstado)
        Me._fmeAux_0.Controls.Add(Me.txtCep)
        Me._fmeAux_0.Controls.Add(Me.txtCidade)
        Me._fmeAux_0.Controls.Add(Me.txtDistrito)
        Me._fmeAux_0.Controls.Add(Me.txtBairro)
        Me._fmeAux_0.Controls.Add(Me.txtLogradouro)
        Me._fmeAux_0.Controls.Add(Me.cmdConfirmar)
        Me._fmeAux_0.Controls.Add(Me._lblAux_5)
        Me._fmeAux_0.Controls.Add(Me._lblAux_4)
        Me._fmeAux_0.Controls.Add(Me._lblAux_3)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.Color.Black
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(8, 336)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(565, 97)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Endereço Selecionado"
        '
        'txtCodEnd
        '
        Me.txtCodEnd.AcceptsReturn = True
        Me.txtCodEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodEnd.Location = New System.Drawing.Point(85, 16)
        Me.txtCodEnd.MaxLength = 50
        Me.txtCodEnd.Name = "txtCodEnd"
        Me.txtCodEnd.ReadOnly = True
        Me.txtCodEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodEnd.Size = New System.Drawing.Size(102, 21)
        Me.txtCodEnd.TabIndex = 17
        Me.txtCodEnd.Tag = "unidb"
        Me.txtCodEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Location = New System.Drawing.Point(498, 64)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(57, 25)
        Me.cmdCancelar.TabIndex = 14
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'txtEstado
        '
        Me.txtEstado.AcceptsReturn = True
        Me.txtEstado.BackColor = System.Drawing.SystemColors.Window
        Me.txtEstado.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEstado.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEstado.Location = New System.Drawing.Point(256, 64)
        Me.txtEstado.MaxLength = 0
        Me.txtEstado.Name = "txtEstado"
        Me.txtEstado.ReadOnly = True
        Me.txtEstado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEstado.Size = New System.Drawing.Size(25, 21)
        Me.txtEstado.TabIndex = 13
        Me.txtEstado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCep
        '
        Me.txtCep.AcceptsReturn = True
        Me.txtCep.BackColor = System.Drawing.SystemColors.Window
        Me.txtCep.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCep.Location = New System.Drawing.Point(332, 64)
        Me.txtCep.MaxLength = 0
        Me.txtCep.Name = "txtCep"
        Me.txtCep.ReadOnly = True
        Me.txtCep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCep.Size = New System.Drawing.Size(73, 21)
        Me.txtCep.TabIndex = 11
        Me.txtCep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCidade
        '
        Me.txtCidade.AcceptsReturn = True
        Me.txtCidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtCidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCidade.Location = New System.Drawing.Point(83, 64)
        Me.txtCidade.MaxLength = 0
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.ReadOnly = True
        Me.txtCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCidade.Size = New System.Drawing.Size(145, 21)
        Me.txtCidade.TabIndex = 9
        '
        'txtDistrito
        '
        Me.txtDistrito.AcceptsReturn = True
        Me.txtDistrito.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistrito.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistrito.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistrito.Location = New System.Drawing.Point(332, 40)
        Me.txtDistrito.MaxLength = 0
        Me.txtDistrito.Name = "txtDistrito"
        Me.txtDistrito.ReadOnly = True
        Me.txtDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistrito.Size = New System.Drawing.Size(223, 21)
        Me.txtDistrito.TabIndex = 7
        '
        'txtBairro
        '
        Me.txtBairro.AcceptsReturn = True
        Me.txtBairro.BackColor = System.Drawing.SystemColors.Window
        Me.txtBairro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBairro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBairro.Location = New System.Drawing.Point(84, 40)
        Me.txtBairro.MaxLength = 0
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.ReadOnly = True
        Me.txtBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBairro.Size = New System.Drawing.Size(190, 21)
        Me.txtBairro.TabIndex = 5
        '
        'txtLogradouro
        '
        Me.txtLogradouro.AcceptsReturn = True
        Me.txtLogradouro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLogradouro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLogradouro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLogradouro.Location = New System.Drawing.Point(189, 16)
        Me.txtLogradouro.MaxLength = 0
        Me.txtLogradouro.Name = "txtLogradouro"
        Me.txtLogradouro.ReadOnly = True
        Me.txtLogradouro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLogradouro.Size = New System.Drawing.Size(366, 21)
        Me.txtLogradouro.TabIndex = 3
        '
        'cmdConfirmar
        '
        Me.cmdConfirmar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConfirmar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfirmar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConfirmar.Location = New System.Drawing.Point(426, 64)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfirmar.Size = New System.Drawing.Size(73, 25)
        Me.cmdConfirmar.TabIndex = 1
        Me.cmdConfirmar.Text = "Confirmar"
        Me.cmdConfirmar.UseVisualStyleBackColor = False
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(232, 67)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(24, 13)
        Me._lblAux_5.TabIndex = 12
        Me._lblAux_5.Text = "UF:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(296, 67)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_4.TabIndex = 10
        Me._lblAux_4.Text = "CEP:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(8, 68)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_3.TabIndex = 8
        Me._lblAux_3.Text = "Cidade:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(280, 43)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_2.TabIndex = 6
        Me._lblAux_2.Text = "Distrito:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(8, 44)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_1.TabIndex = 4
        Me._lblAux_1.Text = "Bairro:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 20)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(75, 13)
        Me._lblAux_0.TabIndex = 2
        Me._lblAux_0.Text = "Logradouro:"
        '
        'frmPreencherEnderecos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(577, 441)
        Me.ControlBox = False
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(142, 181)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(593, 480)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(593, 480)
        Me.Name = "frmPreencherEnderecos"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleção de Endereço"
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
