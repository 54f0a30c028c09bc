<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroConsumidorParametros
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
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents _chkParametro_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_6 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_7 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_8 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_9 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_10 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_11 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_12 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_13 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_14 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_15 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_16 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_17 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_18 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_19 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_20 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_21 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_22 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_23 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_24 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_25 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_26 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_27 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_28 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_29 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_30 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_31 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_32 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_33 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_34 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_35 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParametro_36 As System.Windows.Forms.CheckBox
	Public WithEvents _Line1_4 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents _Line1_3 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents _Line1_2 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents _Line1_1 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents _Line1_0 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents _fmeAuxUcDados_2 As System.Windows.Forms.GroupBox
	Public WithEvents chkParametro As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents fmeAuxUcDados As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._chkParametro_3 = New System.Windows.Forms.CheckBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me._fmeAuxUcDados_2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me._chkParametro_26 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_35 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_33 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_34 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_32 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_25 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_10 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_6 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_7 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_24 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_23 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_9 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_30 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_31 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_4 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_13 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_1 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_5 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_15 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_8 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_0 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_27 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_12 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_20 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_19 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_14 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_11 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_18 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_2 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_21 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_22 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_29 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_28 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_16 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_17 = New System.Windows.Forms.CheckBox()
        Me._chkParametro_36 = New System.Windows.Forms.CheckBox()
        Me._Line1_4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._Line1_3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._Line1_2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._Line1_1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._Line1_0 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.chkParametro = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.fmeAuxUcDados = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me._fmeAuxUcDados_2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkParametro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAuxUcDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_chkParametro_3
        '
        Me._chkParametro_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_3, CType(3, Short))
        Me._chkParametro_3.Location = New System.Drawing.Point(6, 72)
        Me._chkParametro_3.Name = "_chkParametro_3"
        Me._chkParametro_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_3.Size = New System.Drawing.Size(111, 18)
        Me._chkParametro_3.TabIndex = 6
        Me._chkParametro_3.Text = "Vecto Próx. Mês"
        Me.ToolTip1.SetToolTip(Me._chkParametro_3, "Enviar Vencimento p/ Próximo Mês")
        Me._chkParametro_3.UseVisualStyleBackColor = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 14)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(791, 194)
        Me.ShapeContainer1.TabIndex = 36
        Me.ShapeContainer1.TabStop = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(76, 5)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.TabStop = False
        Me.cmdFechar.Text = "C&ancela"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(2, 5)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.TabStop = False
        Me.cmdOK.Text = "&Confirma"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        '_fmeAuxUcDados_2
        '
        Me._fmeAuxUcDados_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAuxUcDados_2.Controls.Add(Me.GroupBox1)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_32)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_25)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_10)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_6)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_7)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_24)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_23)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_9)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_30)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_31)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_4)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_13)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_1)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_5)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_15)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_8)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_0)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_27)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_12)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_20)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_19)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_14)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_11)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_18)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_2)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_3)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_21)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_22)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_29)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_28)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_16)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_17)
        Me._fmeAuxUcDados_2.Controls.Add(Me._chkParametro_36)
        Me._fmeAuxUcDados_2.Controls.Add(Me.ShapeContainer1)
        Me._fmeAuxUcDados_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxUcDados.SetIndex(Me._fmeAuxUcDados_2, CType(2, Short))
        Me._fmeAuxUcDados_2.Location = New System.Drawing.Point(2, 28)
        Me._fmeAuxUcDados_2.Name = "_fmeAuxUcDados_2"
        Me._fmeAuxUcDados_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAuxUcDados_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAuxUcDados_2.Size = New System.Drawing.Size(791, 208)
        Me._fmeAuxUcDados_2.TabIndex = 2
        Me._fmeAuxUcDados_2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._chkParametro_26)
        Me.GroupBox1.Controls.Add(Me._chkParametro_35)
        Me.GroupBox1.Controls.Add(Me._chkParametro_33)
        Me.GroupBox1.Controls.Add(Me._chkParametro_34)
        Me.GroupBox1.Location = New System.Drawing.Point(583, 142)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 60)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        '
        '_chkParametro_26
        '
        Me._chkParametro_26.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_26, CType(26, Short))
        Me._chkParametro_26.Location = New System.Drawing.Point(7, -1)
        Me._chkParametro_26.Name = "_chkParametro_26"
        Me._chkParametro_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_26.Size = New System.Drawing.Size(97, 24)
        Me._chkParametro_26.TabIndex = 30
        Me._chkParametro_26.Text = "Micro Geração"
        Me._chkParametro_26.UseVisualStyleBackColor = False
        '
        '_chkParametro_35
        '
        Me._chkParametro_35.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_35, CType(35, Short))
        Me._chkParametro_35.Location = New System.Drawing.Point(139, 24)
        Me._chkParametro_35.Name = "_chkParametro_35"
        Me._chkParametro_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_35.Size = New System.Drawing.Size(60, 24)
        Me._chkParametro_35.TabIndex = 33
        Me._chkParametro_35.Text = "GD III"
        Me._chkParametro_35.UseVisualStyleBackColor = False
        '
        '_chkParametro_33
        '
        Me._chkParametro_33.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_33, CType(33, Short))
        Me._chkParametro_33.Location = New System.Drawing.Point(7, 24)
        Me._chkParametro_33.Name = "_chkParametro_33"
        Me._chkParametro_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_33.Size = New System.Drawing.Size(60, 24)
        Me._chkParametro_33.TabIndex = 32
        Me._chkParametro_33.Text = "GD I"
        Me._chkParametro_33.UseVisualStyleBackColor = False
        '
        '_chkParametro_34
        '
        Me._chkParametro_34.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_34, CType(34, Short))
        Me._chkParametro_34.Location = New System.Drawing.Point(73, 24)
        Me._chkParametro_34.Name = "_chkParametro_34"
        Me._chkParametro_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_34.Size = New System.Drawing.Size(60, 24)
        Me._chkParametro_34.TabIndex = 31
        Me._chkParametro_34.Text = "GD II"
        Me._chkParametro_34.UseVisualStyleBackColor = False
        '
        '_chkParametro_32
        '
        Me._chkParametro_32.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_32, CType(32, Short))
        Me._chkParametro_32.Location = New System.Drawing.Point(6, 161)
        Me._chkParametro_32.Name = "_chkParametro_32"
        Me._chkParametro_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_32.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_32.TabIndex = 11
        Me._chkParametro_32.Text = "Cônjuge Fatura"
        Me._chkParametro_32.UseVisualStyleBackColor = False
        '
        '_chkParametro_25
        '
        Me._chkParametro_25.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_25, CType(25, Short))
        Me._chkParametro_25.Location = New System.Drawing.Point(517, 13)
        Me._chkParametro_25.Name = "_chkParametro_25"
        Me._chkParametro_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_25.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_25.TabIndex = 29
        Me._chkParametro_25.Text = "Tarifa Branca"
        Me._chkParametro_25.UseVisualStyleBackColor = False
        '
        '_chkParametro_10
        '
        Me._chkParametro_10.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_10, CType(10, Short))
        Me._chkParametro_10.Location = New System.Drawing.Point(122, 49)
        Me._chkParametro_10.Name = "_chkParametro_10"
        Me._chkParametro_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_10.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_10.TabIndex = 14
        Me._chkParametro_10.Text = "Leit. Demanda"
        Me._chkParametro_10.UseVisualStyleBackColor = False
        '
        '_chkParametro_6
        '
        Me._chkParametro_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_6, CType(6, Short))
        Me._chkParametro_6.Location = New System.Drawing.Point(6, 124)
        Me._chkParametro_6.Name = "_chkParametro_6"
        Me._chkParametro_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_6.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_6.TabIndex = 9
        Me._chkParametro_6.Text = "Pagto Governo"
        Me._chkParametro_6.UseVisualStyleBackColor = False
        '
        '_chkParametro_7
        '
        Me._chkParametro_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_7, CType(7, Short))
        Me._chkParametro_7.Location = New System.Drawing.Point(6, 143)
        Me._chkParametro_7.Name = "_chkParametro_7"
        Me._chkParametro_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_7.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_7.TabIndex = 10
        Me._chkParametro_7.Text = "Luz p/Todos"
        Me._chkParametro_7.UseVisualStyleBackColor = False
        '
        '_chkParametro_24
        '
        Me._chkParametro_24.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_24, CType(24, Short))
        Me._chkParametro_24.Location = New System.Drawing.Point(375, 142)
        Me._chkParametro_24.Name = "_chkParametro_24"
        Me._chkParametro_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_24.Size = New System.Drawing.Size(149, 24)
        Me._chkParametro_24.TabIndex = 28
        Me._chkParametro_24.Text = "Bloquea Religação"
        Me._chkParametro_24.UseVisualStyleBackColor = False
        '
        '_chkParametro_23
        '
        Me._chkParametro_23.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_23, CType(23, Short))
        Me._chkParametro_23.Location = New System.Drawing.Point(375, 124)
        Me._chkParametro_23.Name = "_chkParametro_23"
        Me._chkParametro_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_23.Size = New System.Drawing.Size(139, 24)
        Me._chkParametro_23.TabIndex = 27
        Me._chkParametro_23.Text = "Bloquea Seg.Via Fat."
        Me._chkParametro_23.UseVisualStyleBackColor = False
        '
        '_chkParametro_9
        '
        Me._chkParametro_9.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_9, CType(9, Short))
        Me._chkParametro_9.Location = New System.Drawing.Point(122, 31)
        Me._chkParametro_9.Name = "_chkParametro_9"
        Me._chkParametro_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_9.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_9.TabIndex = 13
        Me._chkParametro_9.Text = "Leit. Reativo"
        Me._chkParametro_9.UseVisualStyleBackColor = False
        '
        '_chkParametro_30
        '
        Me._chkParametro_30.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_30, CType(30, Short))
        Me._chkParametro_30.Location = New System.Drawing.Point(661, 51)
        Me._chkParametro_30.Name = "_chkParametro_30"
        Me._chkParametro_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_30.Size = New System.Drawing.Size(123, 24)
        Me._chkParametro_30.TabIndex = 34
        Me._chkParametro_30.Text = "Parcialmente Cativo"
        Me._chkParametro_30.UseVisualStyleBackColor = False
        '
        '_chkParametro_31
        '
        Me._chkParametro_31.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_31, CType(31, Short))
        Me._chkParametro_31.Location = New System.Drawing.Point(661, 70)
        Me._chkParametro_31.Name = "_chkParametro_31"
        Me._chkParametro_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_31.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_31.TabIndex = 35
        Me._chkParametro_31.Text = "Livre Especial"
        Me._chkParametro_31.UseVisualStyleBackColor = False
        '
        '_chkParametro_4
        '
        Me._chkParametro_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_4, CType(4, Short))
        Me._chkParametro_4.Location = New System.Drawing.Point(6, 87)
        Me._chkParametro_4.Name = "_chkParametro_4"
        Me._chkParametro_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_4.Size = New System.Drawing.Size(128, 24)
        Me._chkParametro_4.TabIndex = 7
        Me._chkParametro_4.Text = "Aviso gerar banco"
        Me._chkParametro_4.UseVisualStyleBackColor = False
        '
        '_chkParametro_13
        '
        Me._chkParametro_13.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_13, CType(13, Short))
        Me._chkParametro_13.Location = New System.Drawing.Point(234, 49)
        Me._chkParametro_13.Name = "_chkParametro_13"
        Me._chkParametro_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_13.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_13.TabIndex = 17
        Me._chkParametro_13.Text = "Icms Dem.Lida"
        Me._chkParametro_13.UseVisualStyleBackColor = False
        '
        '_chkParametro_1
        '
        Me._chkParametro_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_1, CType(1, Short))
        Me._chkParametro_1.Location = New System.Drawing.Point(6, 31)
        Me._chkParametro_1.Name = "_chkParametro_1"
        Me._chkParametro_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_1.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_1.TabIndex = 4
        Me._chkParametro_1.Text = "Possui Estufa"
        Me._chkParametro_1.UseVisualStyleBackColor = False
        '
        '_chkParametro_5
        '
        Me._chkParametro_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_5, CType(5, Short))
        Me._chkParametro_5.Location = New System.Drawing.Point(6, 106)
        Me._chkParametro_5.Name = "_chkParametro_5"
        Me._chkParametro_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_5.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_5.TabIndex = 8
        Me._chkParametro_5.Text = "Pagto Duvidoso"
        Me._chkParametro_5.UseVisualStyleBackColor = False
        '
        '_chkParametro_15
        '
        Me._chkParametro_15.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_15, CType(15, Short))
        Me._chkParametro_15.Location = New System.Drawing.Point(234, 86)
        Me._chkParametro_15.Name = "_chkParametro_15"
        Me._chkParametro_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_15.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_15.TabIndex = 19
        Me._chkParametro_15.Text = "Aliquota Dif."
        Me._chkParametro_15.UseVisualStyleBackColor = False
        '
        '_chkParametro_8
        '
        Me._chkParametro_8.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_8, CType(8, Short))
        Me._chkParametro_8.Location = New System.Drawing.Point(122, 13)
        Me._chkParametro_8.Name = "_chkParametro_8"
        Me._chkParametro_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_8.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_8.TabIndex = 12
        Me._chkParametro_8.Text = "Isento Reativo"
        Me._chkParametro_8.UseVisualStyleBackColor = False
        '
        '_chkParametro_0
        '
        Me._chkParametro_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_0, CType(0, Short))
        Me._chkParametro_0.Location = New System.Drawing.Point(6, 13)
        Me._chkParametro_0.Name = "_chkParametro_0"
        Me._chkParametro_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_0.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_0.TabIndex = 3
        Me._chkParametro_0.Text = "Ap. Saúde"
        Me._chkParametro_0.UseVisualStyleBackColor = False
        '
        '_chkParametro_27
        '
        Me._chkParametro_27.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_27, CType(27, Short))
        Me._chkParametro_27.Location = New System.Drawing.Point(517, 32)
        Me._chkParametro_27.Name = "_chkParametro_27"
        Me._chkParametro_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_27.Size = New System.Drawing.Size(122, 24)
        Me._chkParametro_27.TabIndex = 31
        Me._chkParametro_27.Text = "Irrigante/Aquicultor"
        Me._chkParametro_27.UseVisualStyleBackColor = False
        '
        '_chkParametro_12
        '
        Me._chkParametro_12.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_12, CType(12, Short))
        Me._chkParametro_12.Location = New System.Drawing.Point(234, 31)
        Me._chkParametro_12.Name = "_chkParametro_12"
        Me._chkParametro_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_12.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_12.TabIndex = 16
        Me._chkParametro_12.Text = "Icms Dem. Isenta"
        Me._chkParametro_12.UseVisualStyleBackColor = False
        '
        '_chkParametro_20
        '
        Me._chkParametro_20.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_20, CType(20, Short))
        Me._chkParametro_20.Location = New System.Drawing.Point(375, 68)
        Me._chkParametro_20.Name = "_chkParametro_20"
        Me._chkParametro_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_20.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_20.TabIndex = 24
        Me._chkParametro_20.Text = "Encargos"
        Me._chkParametro_20.UseVisualStyleBackColor = False
        '
        '_chkParametro_19
        '
        Me._chkParametro_19.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_19, CType(19, Short))
        Me._chkParametro_19.Location = New System.Drawing.Point(375, 50)
        Me._chkParametro_19.Name = "_chkParametro_19"
        Me._chkParametro_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_19.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_19.TabIndex = 23
        Me._chkParametro_19.Text = "QH"
        Me._chkParametro_19.UseVisualStyleBackColor = False
        '
        '_chkParametro_14
        '
        Me._chkParametro_14.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_14, CType(14, Short))
        Me._chkParametro_14.Location = New System.Drawing.Point(234, 68)
        Me._chkParametro_14.Name = "_chkParametro_14"
        Me._chkParametro_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_14.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_14.TabIndex = 18
        Me._chkParametro_14.Text = "Icms Diferido"
        Me._chkParametro_14.UseVisualStyleBackColor = False
        '
        '_chkParametro_11
        '
        Me._chkParametro_11.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_11, CType(11, Short))
        Me._chkParametro_11.Location = New System.Drawing.Point(234, 13)
        Me._chkParametro_11.Name = "_chkParametro_11"
        Me._chkParametro_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_11.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_11.TabIndex = 15
        Me._chkParametro_11.Text = "Isento ICMS"
        Me._chkParametro_11.UseVisualStyleBackColor = False
        '
        '_chkParametro_18
        '
        Me._chkParametro_18.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_18, CType(18, Short))
        Me._chkParametro_18.Location = New System.Drawing.Point(375, 32)
        Me._chkParametro_18.Name = "_chkParametro_18"
        Me._chkParametro_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_18.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_18.TabIndex = 22
        Me._chkParametro_18.Text = "Isento Ilumina��o"
        Me._chkParametro_18.UseVisualStyleBackColor = False
        '
        '_chkParametro_2
        '
        Me._chkParametro_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_2, CType(2, Short))
        Me._chkParametro_2.Location = New System.Drawing.Point(6, 50)
        Me._chkParametro_2.Name = "_chkParametro_2"
        Me._chkParametro_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_2.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_2.TabIndex = 5
        Me._chkParametro_2.Text = "Alta Tensão"
        Me._chkParametro_2.UseVisualStyleBackColor = False
        '
        '_chkParametro_21
        '
        Me._chkParametro_21.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_21, CType(21, Short))
        Me._chkParametro_21.Location = New System.Drawing.Point(375, 87)
        Me._chkParametro_21.Name = "_chkParametro_21"
        Me._chkParametro_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_21.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_21.TabIndex = 25
        Me._chkParametro_21.Text = "VIP Comercial"
        Me._chkParametro_21.UseVisualStyleBackColor = False
        '
        '_chkParametro_22
        '
        Me._chkParametro_22.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_22, CType(22, Short))
        Me._chkParametro_22.Location = New System.Drawing.Point(375, 106)
        Me._chkParametro_22.Name = "_chkParametro_22"
        Me._chkParametro_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_22.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_22.TabIndex = 26
        Me._chkParametro_22.Text = "VIP Tècnico"
        Me._chkParametro_22.UseVisualStyleBackColor = False
        '
        '_chkParametro_29
        '
        Me._chkParametro_29.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_29, CType(29, Short))
        Me._chkParametro_29.Location = New System.Drawing.Point(661, 33)
        Me._chkParametro_29.Name = "_chkParametro_29"
        Me._chkParametro_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_29.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_29.TabIndex = 33
        Me._chkParametro_29.Text = "Livre Tarifa Verde"
        Me._chkParametro_29.UseVisualStyleBackColor = False
        '
        '_chkParametro_28
        '
        Me._chkParametro_28.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_28, CType(28, Short))
        Me._chkParametro_28.Location = New System.Drawing.Point(661, 14)
        Me._chkParametro_28.Name = "_chkParametro_28"
        Me._chkParametro_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_28.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_28.TabIndex = 32
        Me._chkParametro_28.Text = "Livre Leit.kWh"
        Me._chkParametro_28.UseVisualStyleBackColor = False
        '
        '_chkParametro_16
        '
        Me._chkParametro_16.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_16, CType(16, Short))
        Me._chkParametro_16.Location = New System.Drawing.Point(234, 105)
        Me._chkParametro_16.Name = "_chkParametro_16"
        Me._chkParametro_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_16.Size = New System.Drawing.Size(130, 24)
        Me._chkParametro_16.TabIndex = 20
        Me._chkParametro_16.Text = "Isento ICMS TUSD"
        Me._chkParametro_16.UseVisualStyleBackColor = False
        '
        '_chkParametro_17
        '
        Me._chkParametro_17.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_17, CType(17, Short))
        Me._chkParametro_17.Location = New System.Drawing.Point(375, 14)
        Me._chkParametro_17.Name = "_chkParametro_17"
        Me._chkParametro_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_17.Size = New System.Drawing.Size(111, 24)
        Me._chkParametro_17.TabIndex = 21
        Me._chkParametro_17.TabStop = False
        Me._chkParametro_17.Text = "Enviado Cob.Judicial"
        Me._chkParametro_17.UseVisualStyleBackColor = False
        '
        '_chkParametro_36
        '
        Me._chkParametro_36.BackColor = System.Drawing.SystemColors.Control
        Me._chkParametro_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParametro_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParametro.SetIndex(Me._chkParametro_36, CType(36, Short))
        Me._chkParametro_36.Location = New System.Drawing.Point(234, 127)
        Me._chkParametro_36.Name = "_chkParametro_36"
        Me._chkParametro_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParametro_36.Size = New System.Drawing.Size(127, 19)
        Me._chkParametro_36.TabIndex = 34
        Me._chkParametro_36.Text = "Isento Taxa Correio"
        Me._chkParametro_36.UseVisualStyleBackColor = False
        '
        '_Line1_4
        '
        Me._Line1_4.BorderColor = System.Drawing.SystemColors.WindowText
        Me._Line1_4.Name = "_Line1_4"
        Me._Line1_4.X1 = 1
        Me._Line1_4.X2 = 167
        Me._Line1_4.Y1 = 464
        Me._Line1_4.Y2 = 464
        '
        '_Line1_3
        '
        Me._Line1_3.BorderColor = System.Drawing.SystemColors.WindowText
        Me._Line1_3.Name = "_Line1_3"
        Me._Line1_3.X1 = 1
        Me._Line1_3.X2 = 167
        Me._Line1_3.Y1 = 411
        Me._Line1_3.Y2 = 411
        '
        '_Line1_2
        '
        Me._Line1_2.BorderColor = System.Drawing.SystemColors.WindowText
        Me._Line1_2.Name = "_Line1_2"
        Me._Line1_2.X1 = 1
        Me._Line1_2.X2 = 167
        Me._Line1_2.Y1 = 286
        Me._Line1_2.Y2 = 286
        '
        '_Line1_1
        '
        Me._Line1_1.BorderColor = System.Drawing.SystemColors.WindowText
        Me._Line1_1.Name = "_Line1_1"
        Me._Line1_1.X1 = 1
        Me._Line1_1.X2 = 167
        Me._Line1_1.Y1 = 189
        Me._Line1_1.Y2 = 189
        '
        '_Line1_0
        '
        Me._Line1_0.BorderColor = System.Drawing.SystemColors.WindowText
        Me._Line1_0.Name = "_Line1_0"
        Me._Line1_0.X1 = 1
        Me._Line1_0.X2 = 167
        Me._Line1_0.Y1 = 136
        Me._Line1_0.Y2 = 136
        '
        'frmCadastroConsumidorParametros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(800, 244)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me._fmeAuxUcDados_2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(816, 283)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(816, 283)
        Me.Name = "frmCadastroConsumidorParametros"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Paramêtros"
        Me._fmeAuxUcDados_2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.chkParametro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAuxUcDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
