<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroConsumidorLeiturasGrupoB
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents _txtValor_20 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_19 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_18 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_17 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_16 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_15 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_14 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_13 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_12 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_11 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_10 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_0 As System.Windows.Forms.TextBox
	Public WithEvents Line1 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents _lblAux_19 As System.Windows.Forms.Label
	Public WithEvents _lblAux_13 As System.Windows.Forms.Label
	Public WithEvents _lblAux_10 As System.Windows.Forms.Label
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_18 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents _txtValor_26 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_25 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_24 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_23 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_22 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_21 As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_14 As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_9 As System.Windows.Forms.Label
	Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents _txtValor_27 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_28 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_29 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_30 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_31 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_32 As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_17 As System.Windows.Forms.Label
	Public WithEvents _lblAux_16 As System.Windows.Forms.Label
	Public WithEvents _lblAux_15 As System.Windows.Forms.Label
	Public WithEvents _lblAux_12 As System.Windows.Forms.Label
	Public WithEvents _lblAux_11 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents _txtValor_38 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_37 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_36 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_35 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_34 As System.Windows.Forms.TextBox
	Public WithEvents _txtValor_33 As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_24 As System.Windows.Forms.Label
	Public WithEvents _lblAux_23 As System.Windows.Forms.Label
	Public WithEvents _lblAux_22 As System.Windows.Forms.Label
	Public WithEvents _lblAux_21 As System.Windows.Forms.Label
	Public WithEvents _lblAux_20 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtValor As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me._txtValor_20 = New System.Windows.Forms.TextBox()
        Me._txtValor_19 = New System.Windows.Forms.TextBox()
        Me._txtValor_18 = New System.Windows.Forms.TextBox()
        Me._txtValor_17 = New System.Windows.Forms.TextBox()
        Me._txtValor_16 = New System.Windows.Forms.TextBox()
        Me._txtValor_15 = New System.Windows.Forms.TextBox()
        Me._txtValor_14 = New System.Windows.Forms.TextBox()
        Me._txtValor_13 = New System.Windows.Forms.TextBox()
        Me._txtValor_12 = New System.Windows.Forms.TextBox()
        Me._txtValor_11 = New System.Windows.Forms.TextBox()
        Me._txtValor_10 = New System.Windows.Forms.TextBox()
        Me._txtValor_9 = New System.Windows.Forms.TextBox()
        Me._txtValor_8 = New System.Windows.Forms.TextBox()
        Me._txtValor_7 = New System.Windows.Forms.TextBox()
        Me._txtValor_6 = New System.Windows.Forms.TextBox()
        Me._txtValor_5 = New System.Windows.Forms.TextBox()
        Me._txtValor_4 = New System.Windows.Forms.TextBox()
        Me._txtValor_3 = New System.Windows.Forms.TextBox()
        Me._txtValor_2 = New System.Windows.Forms.TextBox()
        Me._txtValor_1 = New System.Windows.Forms.TextBox()
        Me._txtValor_0 = New System.Windows.Forms.TextBox()
        Me._lblAux_19 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_18 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me._txtValor_26 = New System.Windows.Forms.TextBox()
        Me._txtValor_25 = New System.Windows.Forms.TextBox()
        Me._txtValor_24 = New System.Windows.Forms.TextBox()
        Me._txtValor_23 = New System.Windows.Forms.TextBox()
        Me._txtValor_22 = New System.Windows.Forms.TextBox()
        Me._txtValor_21 = New System.Windows.Forms.TextBox()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
        Me._txtValor_27 = New System.Windows.Forms.TextBox()
        Me._txtValor_28 = New System.Windows.Forms.TextBox()
        Me._txtValor_29 = New System.Windows.Forms.TextBox()
        Me._txtValor_30 = New System.Windows.Forms.TextBox()
        Me._txtValor_31 = New System.Windows.Forms.TextBox()
        Me._txtValor_32 = New System.Windows.Forms.TextBox()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox()
        Me._txtValor_38 = New System.Windows.Forms.TextBox()
        Me._txtValor_37 = New System.Windows.Forms.TextBox()
        Me._txtValor_36 = New System.Windows.Forms.TextBox()
        Me._txtValor_35 = New System.Windows.Forms.TextBox()
        Me._txtValor_34 = New System.Windows.Forms.TextBox()
        Me._txtValor_33 = New System.Windows.Forms.TextBox()
        Me._lblAux_24 = New System.Windows.Forms.Label()
        Me._lblAux_23 = New System.Windows.Forms.Label()
        Me._lblAux_22 = New System.Windows.Forms.Label()
        Me._lblAux_21 = New System.Windows.Forms.Label()
        Me._lblAux_20 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtValor = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        Me._fmeAux_4.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 14)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(401, 188)
        Me.ShapeContainer1.TabIndex = 35
        Me.ShapeContainer1.TabStop = False
        '
        'Line1
        '
        Me.Line1.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 4
        Me.Line1.X2 = 398
        Me.Line1.Y1 = 112
        Me.Line1.Y2 = 112
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(1, 6)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.TabStop = False
        Me.cmdOK.Text = "&Confirma"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(75, 6)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.TabStop = False
        Me.cmdFechar.Text = "C&ancela"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me._fmeAux_1)
        Me._fmeAux_0.Controls.Add(Me._fmeAux_2)
        Me._fmeAux_0.Controls.Add(Me._fmeAux_3)
        Me._fmeAux_0.Controls.Add(Me._fmeAux_4)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(4, 41)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(410, 474)
        Me._fmeAux_0.TabIndex = 2
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Últimas Leituras / Consumo / Constantes"
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me._txtValor_20)
        Me._fmeAux_1.Controls.Add(Me._txtValor_19)
        Me._fmeAux_1.Controls.Add(Me._txtValor_18)
        Me._fmeAux_1.Controls.Add(Me._txtValor_17)
        Me._fmeAux_1.Controls.Add(Me._txtValor_16)
        Me._fmeAux_1.Controls.Add(Me._txtValor_15)
        Me._fmeAux_1.Controls.Add(Me._txtValor_14)
        Me._fmeAux_1.Controls.Add(Me._txtValor_13)
        Me._fmeAux_1.Controls.Add(Me._txtValor_12)
        Me._fmeAux_1.Controls.Add(Me._txtValor_11)
        Me._fmeAux_1.Controls.Add(Me._txtValor_10)
        Me._fmeAux_1.Controls.Add(Me._txtValor_9)
        Me._fmeAux_1.Controls.Add(Me._txtValor_8)
        Me._fmeAux_1.Controls.Add(Me._txtValor_7)
        Me._fmeAux_1.Controls.Add(Me._txtValor_6)
        Me._fmeAux_1.Controls.Add(Me._txtValor_5)
        Me._fmeAux_1.Controls.Add(Me._txtValor_4)
        Me._fmeAux_1.Controls.Add(Me._txtValor_3)
        Me._fmeAux_1.Controls.Add(Me._txtValor_2)
        Me._fmeAux_1.Controls.Add(Me._txtValor_1)
        Me._fmeAux_1.Controls.Add(Me._txtValor_0)
        Me._fmeAux_1.Controls.Add(Me._lblAux_19)
        Me._fmeAux_1.Controls.Add(Me._lblAux_13)
        Me._fmeAux_1.Controls.Add(Me._lblAux_10)
        Me._fmeAux_1.Controls.Add(Me._lblAux_7)
        Me._fmeAux_1.Controls.Add(Me._lblAux_4)
        Me._fmeAux_1.Controls.Add(Me._lblAux_2)
        Me._fmeAux_1.Controls.Add(Me._lblAux_1)
        Me._fmeAux_1.Controls.Add(Me._lblAux_18)
        Me._fmeAux_1.Controls.Add(Me._lblAux_5)
        Me._fmeAux_1.Controls.Add(Me._lblAux_3)
        Me._fmeAux_1.Controls.Add(Me.ShapeContainer1)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(5, 17)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(401, 202)
        Me._fmeAux_1.TabIndex = 3
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Convencional / Branca"
        '
        '_txtValor_20
        '
        Me._txtValor_20.AcceptsReturn = True
        Me._txtValor_20.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_20, CType(20, Short))
        Me._txtValor_20.Location = New System.Drawing.Point(297, 176)
        Me._txtValor_20.MaxLength = 0
        Me._txtValor_20.Name = "_txtValor_20"
        Me._txtValor_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_20.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_20.TabIndex = 34
        Me._txtValor_20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_19
        '
        Me._txtValor_19.AcceptsReturn = True
        Me._txtValor_19.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_19, CType(19, Short))
        Me._txtValor_19.Location = New System.Drawing.Point(194, 176)
        Me._txtValor_19.MaxLength = 0
        Me._txtValor_19.Name = "_txtValor_19"
        Me._txtValor_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_19.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_19.TabIndex = 33
        Me._txtValor_19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_18
        '
        Me._txtValor_18.AcceptsReturn = True
        Me._txtValor_18.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_18, CType(18, Short))
        Me._txtValor_18.Location = New System.Drawing.Point(91, 176)
        Me._txtValor_18.MaxLength = 0
        Me._txtValor_18.Name = "_txtValor_18"
        Me._txtValor_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_18.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_18.TabIndex = 32
        Me._txtValor_18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_17
        '
        Me._txtValor_17.AcceptsReturn = True
        Me._txtValor_17.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_17, CType(17, Short))
        Me._txtValor_17.Location = New System.Drawing.Point(297, 153)
        Me._txtValor_17.MaxLength = 0
        Me._txtValor_17.Name = "_txtValor_17"
        Me._txtValor_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_17.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_17.TabIndex = 30
        Me._txtValor_17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_16
        '
        Me._txtValor_16.AcceptsReturn = True
        Me._txtValor_16.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_16, CType(16, Short))
        Me._txtValor_16.Location = New System.Drawing.Point(194, 153)
        Me._txtValor_16.MaxLength = 0
        Me._txtValor_16.Name = "_txtValor_16"
        Me._txtValor_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_16.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_16.TabIndex = 29
        Me._txtValor_16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_15
        '
        Me._txtValor_15.AcceptsReturn = True
        Me._txtValor_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_15, CType(15, Short))
        Me._txtValor_15.Location = New System.Drawing.Point(91, 153)
        Me._txtValor_15.MaxLength = 0
        Me._txtValor_15.Name = "_txtValor_15"
        Me._txtValor_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_15.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_15.TabIndex = 28
        Me._txtValor_15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_14
        '
        Me._txtValor_14.AcceptsReturn = True
        Me._txtValor_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_14, CType(14, Short))
        Me._txtValor_14.Location = New System.Drawing.Point(297, 130)
        Me._txtValor_14.MaxLength = 0
        Me._txtValor_14.Name = "_txtValor_14"
        Me._txtValor_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_14.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_14.TabIndex = 26
        Me._txtValor_14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_13
        '
        Me._txtValor_13.AcceptsReturn = True
        Me._txtValor_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_13, CType(13, Short))
        Me._txtValor_13.Location = New System.Drawing.Point(194, 130)
        Me._txtValor_13.MaxLength = 0
        Me._txtValor_13.Name = "_txtValor_13"
        Me._txtValor_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_13.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_13.TabIndex = 25
        Me._txtValor_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_12
        '
        Me._txtValor_12.AcceptsReturn = True
        Me._txtValor_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_12, CType(12, Short))
        Me._txtValor_12.Location = New System.Drawing.Point(91, 130)
        Me._txtValor_12.MaxLength = 0
        Me._txtValor_12.Name = "_txtValor_12"
        Me._txtValor_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_12.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_12.TabIndex = 24
        Me._txtValor_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_11
        '
        Me._txtValor_11.AcceptsReturn = True
        Me._txtValor_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_11, CType(11, Short))
        Me._txtValor_11.Location = New System.Drawing.Point(297, 100)
        Me._txtValor_11.MaxLength = 0
        Me._txtValor_11.Name = "_txtValor_11"
        Me._txtValor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_11.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_11.TabIndex = 22
        Me._txtValor_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_10
        '
        Me._txtValor_10.AcceptsReturn = True
        Me._txtValor_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_10, CType(10, Short))
        Me._txtValor_10.Location = New System.Drawing.Point(194, 100)
        Me._txtValor_10.MaxLength = 0
        Me._txtValor_10.Name = "_txtValor_10"
        Me._txtValor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_10.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_10.TabIndex = 21
        Me._txtValor_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_9
        '
        Me._txtValor_9.AcceptsReturn = True
        Me._txtValor_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_9, CType(9, Short))
        Me._txtValor_9.Location = New System.Drawing.Point(91, 100)
        Me._txtValor_9.MaxLength = 0
        Me._txtValor_9.Name = "_txtValor_9"
        Me._txtValor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_9.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_9.TabIndex = 20
        Me._txtValor_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_8
        '
        Me._txtValor_8.AcceptsReturn = True
        Me._txtValor_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_8, CType(8, Short))
        Me._txtValor_8.Location = New System.Drawing.Point(297, 77)
        Me._txtValor_8.MaxLength = 0
        Me._txtValor_8.Name = "_txtValor_8"
        Me._txtValor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_8.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_8.TabIndex = 18
        Me._txtValor_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_7
        '
        Me._txtValor_7.AcceptsReturn = True
        Me._txtValor_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_7, CType(7, Short))
        Me._txtValor_7.Location = New System.Drawing.Point(194, 77)
        Me._txtValor_7.MaxLength = 0
        Me._txtValor_7.Name = "_txtValor_7"
        Me._txtValor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_7.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_7.TabIndex = 17
        Me._txtValor_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_6
        '
        Me._txtValor_6.AcceptsReturn = True
        Me._txtValor_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_6, CType(6, Short))
        Me._txtValor_6.Location = New System.Drawing.Point(91, 77)
        Me._txtValor_6.MaxLength = 0
        Me._txtValor_6.Name = "_txtValor_6"
        Me._txtValor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_6.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_6.TabIndex = 16
        Me._txtValor_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_5
        '
        Me._txtValor_5.AcceptsReturn = True
        Me._txtValor_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_5, CType(5, Short))
        Me._txtValor_5.Location = New System.Drawing.Point(297, 54)
        Me._txtValor_5.MaxLength = 0
        Me._txtValor_5.Name = "_txtValor_5"
        Me._txtValor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_5.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_5.TabIndex = 14
        Me._txtValor_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_4
        '
        Me._txtValor_4.AcceptsReturn = True
        Me._txtValor_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_4, CType(4, Short))
        Me._txtValor_4.Location = New System.Drawing.Point(194, 54)
        Me._txtValor_4.MaxLength = 0
        Me._txtValor_4.Name = "_txtValor_4"
        Me._txtValor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_4.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_4.TabIndex = 13
        Me._txtValor_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_3
        '
        Me._txtValor_3.AcceptsReturn = True
        Me._txtValor_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_3, CType(3, Short))
        Me._txtValor_3.Location = New System.Drawing.Point(91, 54)
        Me._txtValor_3.MaxLength = 0
        Me._txtValor_3.Name = "_txtValor_3"
        Me._txtValor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_3.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_3.TabIndex = 12
        Me._txtValor_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_2
        '
        Me._txtValor_2.AcceptsReturn = True
        Me._txtValor_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_2, CType(2, Short))
        Me._txtValor_2.Location = New System.Drawing.Point(297, 31)
        Me._txtValor_2.MaxLength = 0
        Me._txtValor_2.Name = "_txtValor_2"
        Me._txtValor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_2.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_2.TabIndex = 10
        Me._txtValor_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_1
        '
        Me._txtValor_1.AcceptsReturn = True
        Me._txtValor_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_1, CType(1, Short))
        Me._txtValor_1.Location = New System.Drawing.Point(194, 31)
        Me._txtValor_1.MaxLength = 0
        Me._txtValor_1.Name = "_txtValor_1"
        Me._txtValor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_1.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_1.TabIndex = 9
        Me._txtValor_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_0
        '
        Me._txtValor_0.AcceptsReturn = True
        Me._txtValor_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_0, CType(0, Short))
        Me._txtValor_0.Location = New System.Drawing.Point(91, 31)
        Me._txtValor_0.MaxLength = 0
        Me._txtValor_0.Name = "_txtValor_0"
        Me._txtValor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_0.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_0.TabIndex = 8
        Me._txtValor_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(6, 104)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_19.TabIndex = 19
        Me._lblAux_19.Text = "kWh Lido:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(6, 81)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(85, 13)
        Me._lblAux_13.TabIndex = 15
        Me._lblAux_13.Text = "kWh Constante:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(6, 180)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_10.TabIndex = 31
        Me._lblAux_10.Text = "kVarh Lido:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(6, 58)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(73, 13)
        Me._lblAux_7.TabIndex = 11
        Me._lblAux_7.Text = "kWh Resíduo:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(6, 38)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(68, 13)
        Me._lblAux_4.TabIndex = 7
        Me._lblAux_4.Text = "kWh Leitura:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(6, 157)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(91, 13)
        Me._lblAux_2.TabIndex = 27
        Me._lblAux_2.Text = "kVarh Constante:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(6, 134)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(75, 13)
        Me._lblAux_1.TabIndex = 23
        Me._lblAux_1.Text = "kVArh Leitura:"
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(319, 14)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_18.TabIndex = 6
        Me._lblAux_18.Text = "Fora Ponta"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(210, 14)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(71, 13)
        Me._lblAux_5.TabIndex = 5
        Me._lblAux_5.Text = "Intermediário"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(125, 14)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_3.TabIndex = 4
        Me._lblAux_3.Text = "Ponta"
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me._txtValor_26)
        Me._fmeAux_2.Controls.Add(Me._txtValor_25)
        Me._fmeAux_2.Controls.Add(Me._txtValor_24)
        Me._fmeAux_2.Controls.Add(Me._txtValor_23)
        Me._fmeAux_2.Controls.Add(Me._txtValor_22)
        Me._fmeAux_2.Controls.Add(Me._txtValor_21)
        Me._fmeAux_2.Controls.Add(Me._lblAux_14)
        Me._fmeAux_2.Controls.Add(Me._lblAux_6)
        Me._fmeAux_2.Controls.Add(Me._lblAux_0)
        Me._fmeAux_2.Controls.Add(Me._lblAux_9)
        Me._fmeAux_2.Controls.Add(Me._lblAux_8)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(5, 219)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(399, 82)
        Me._fmeAux_2.TabIndex = 35
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Micro Geração / Branca"
        '
        '_txtValor_26
        '
        Me._txtValor_26.AcceptsReturn = True
        Me._txtValor_26.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_26, CType(26, Short))
        Me._txtValor_26.Location = New System.Drawing.Point(297, 54)
        Me._txtValor_26.MaxLength = 0
        Me._txtValor_26.Name = "_txtValor_26"
        Me._txtValor_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_26.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_26.TabIndex = 46
        Me._txtValor_26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_25
        '
        Me._txtValor_25.AcceptsReturn = True
        Me._txtValor_25.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_25, CType(25, Short))
        Me._txtValor_25.Location = New System.Drawing.Point(194, 54)
        Me._txtValor_25.MaxLength = 0
        Me._txtValor_25.Name = "_txtValor_25"
        Me._txtValor_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_25.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_25.TabIndex = 45
        Me._txtValor_25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_24
        '
        Me._txtValor_24.AcceptsReturn = True
        Me._txtValor_24.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_24, CType(24, Short))
        Me._txtValor_24.Location = New System.Drawing.Point(91, 54)
        Me._txtValor_24.MaxLength = 0
        Me._txtValor_24.Name = "_txtValor_24"
        Me._txtValor_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_24.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_24.TabIndex = 44
        Me._txtValor_24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_23
        '
        Me._txtValor_23.AcceptsReturn = True
        Me._txtValor_23.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_23, CType(23, Short))
        Me._txtValor_23.Location = New System.Drawing.Point(297, 31)
        Me._txtValor_23.MaxLength = 0
        Me._txtValor_23.Name = "_txtValor_23"
        Me._txtValor_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_23.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_23.TabIndex = 42
        Me._txtValor_23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_22
        '
        Me._txtValor_22.AcceptsReturn = True
        Me._txtValor_22.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_22, CType(22, Short))
        Me._txtValor_22.Location = New System.Drawing.Point(194, 31)
        Me._txtValor_22.MaxLength = 0
        Me._txtValor_22.Name = "_txtValor_22"
        Me._txtValor_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_22.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_22.TabIndex = 41
        Me._txtValor_22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_21
        '
        Me._txtValor_21.AcceptsReturn = True
        Me._txtValor_21.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_21, CType(21, Short))
        Me._txtValor_21.Location = New System.Drawing.Point(91, 31)
        Me._txtValor_21.MaxLength = 0
        Me._txtValor_21.Name = "_txtValor_21"
        Me._txtValor_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_21.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_21.TabIndex = 40
        Me._txtValor_21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(125, 14)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_14.TabIndex = 36
        Me._lblAux_14.Text = "Ponta"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(210, 14)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(71, 13)
        Me._lblAux_6.TabIndex = 37
        Me._lblAux_6.Text = "Intermediário"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(319, 14)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_0.TabIndex = 38
        Me._lblAux_0.Text = "Fora Ponta"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(6, 58)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(73, 13)
        Me._lblAux_9.TabIndex = 43
        Me._lblAux_9.Text = "kWh Resíduo:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(6, 35)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(68, 13)
        Me._lblAux_8.TabIndex = 39
        Me._lblAux_8.Text = "kWh Leitura:"
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me._txtValor_27)
        Me._fmeAux_3.Controls.Add(Me._txtValor_28)
        Me._fmeAux_3.Controls.Add(Me._txtValor_29)
        Me._fmeAux_3.Controls.Add(Me._txtValor_30)
        Me._fmeAux_3.Controls.Add(Me._txtValor_31)
        Me._fmeAux_3.Controls.Add(Me._txtValor_32)
        Me._fmeAux_3.Controls.Add(Me._lblAux_17)
        Me._fmeAux_3.Controls.Add(Me._lblAux_16)
        Me._fmeAux_3.Controls.Add(Me._lblAux_15)
        Me._fmeAux_3.Controls.Add(Me._lblAux_12)
        Me._fmeAux_3.Controls.Add(Me._lblAux_11)
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(5, 301)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(399, 82)
        Me._fmeAux_3.TabIndex = 47
        Me._fmeAux_3.TabStop = False
        Me._fmeAux_3.Text = "Irrigação / Aqüicultura / Branca"
        '
        '_txtValor_27
        '
        Me._txtValor_27.AcceptsReturn = True
        Me._txtValor_27.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_27, CType(27, Short))
        Me._txtValor_27.Location = New System.Drawing.Point(91, 31)
        Me._txtValor_27.MaxLength = 0
        Me._txtValor_27.Name = "_txtValor_27"
        Me._txtValor_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_27.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_27.TabIndex = 52
        Me._txtValor_27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_28
        '
        Me._txtValor_28.AcceptsReturn = True
        Me._txtValor_28.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_28, CType(28, Short))
        Me._txtValor_28.Location = New System.Drawing.Point(194, 31)
        Me._txtValor_28.MaxLength = 0
        Me._txtValor_28.Name = "_txtValor_28"
        Me._txtValor_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_28.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_28.TabIndex = 53
        Me._txtValor_28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_29
        '
        Me._txtValor_29.AcceptsReturn = True
        Me._txtValor_29.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_29, CType(29, Short))
        Me._txtValor_29.Location = New System.Drawing.Point(297, 31)
        Me._txtValor_29.MaxLength = 0
        Me._txtValor_29.Name = "_txtValor_29"
        Me._txtValor_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_29.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_29.TabIndex = 54
        Me._txtValor_29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_30
        '
        Me._txtValor_30.AcceptsReturn = True
        Me._txtValor_30.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_30, CType(30, Short))
        Me._txtValor_30.Location = New System.Drawing.Point(91, 54)
        Me._txtValor_30.MaxLength = 0
        Me._txtValor_30.Name = "_txtValor_30"
        Me._txtValor_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_30.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_30.TabIndex = 56
        Me._txtValor_30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_31
        '
        Me._txtValor_31.AcceptsReturn = True
        Me._txtValor_31.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_31, CType(31, Short))
        Me._txtValor_31.Location = New System.Drawing.Point(194, 54)
        Me._txtValor_31.MaxLength = 0
        Me._txtValor_31.Name = "_txtValor_31"
        Me._txtValor_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_31.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_31.TabIndex = 57
        Me._txtValor_31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_32
        '
        Me._txtValor_32.AcceptsReturn = True
        Me._txtValor_32.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_32, CType(32, Short))
        Me._txtValor_32.Location = New System.Drawing.Point(297, 54)
        Me._txtValor_32.MaxLength = 0
        Me._txtValor_32.Name = "_txtValor_32"
        Me._txtValor_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_32.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_32.TabIndex = 58
        Me._txtValor_32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(6, 35)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(68, 13)
        Me._lblAux_17.TabIndex = 51
        Me._lblAux_17.Text = "kWh Leitura:"
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(6, 58)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(73, 13)
        Me._lblAux_16.TabIndex = 55
        Me._lblAux_16.Text = "kWh Resíduo:"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(319, 14)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_15.TabIndex = 50
        Me._lblAux_15.Text = "Fora Ponta"
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(210, 14)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(71, 13)
        Me._lblAux_12.TabIndex = 49
        Me._lblAux_12.Text = "Intermediário"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(125, 14)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_11.TabIndex = 48
        Me._lblAux_11.Text = "Ponta"
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me._txtValor_38)
        Me._fmeAux_4.Controls.Add(Me._txtValor_37)
        Me._fmeAux_4.Controls.Add(Me._txtValor_36)
        Me._fmeAux_4.Controls.Add(Me._txtValor_35)
        Me._fmeAux_4.Controls.Add(Me._txtValor_34)
        Me._fmeAux_4.Controls.Add(Me._txtValor_33)
        Me._fmeAux_4.Controls.Add(Me._lblAux_24)
        Me._fmeAux_4.Controls.Add(Me._lblAux_23)
        Me._fmeAux_4.Controls.Add(Me._lblAux_22)
        Me._fmeAux_4.Controls.Add(Me._lblAux_21)
        Me._fmeAux_4.Controls.Add(Me._lblAux_20)
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(5, 383)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(399, 82)
        Me._fmeAux_4.TabIndex = 59
        Me._fmeAux_4.TabStop = False
        Me._fmeAux_4.Text = "Outros"
        '
        '_txtValor_38
        '
        Me._txtValor_38.AcceptsReturn = True
        Me._txtValor_38.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_38.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_38, CType(38, Short))
        Me._txtValor_38.Location = New System.Drawing.Point(297, 54)
        Me._txtValor_38.MaxLength = 0
        Me._txtValor_38.Name = "_txtValor_38"
        Me._txtValor_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_38.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_38.TabIndex = 70
        Me._txtValor_38.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_37
        '
        Me._txtValor_37.AcceptsReturn = True
        Me._txtValor_37.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_37.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_37, CType(37, Short))
        Me._txtValor_37.Location = New System.Drawing.Point(194, 54)
        Me._txtValor_37.MaxLength = 0
        Me._txtValor_37.Name = "_txtValor_37"
        Me._txtValor_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_37.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_37.TabIndex = 69
        Me._txtValor_37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_36
        '
        Me._txtValor_36.AcceptsReturn = True
        Me._txtValor_36.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_36.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_36, CType(36, Short))
        Me._txtValor_36.Location = New System.Drawing.Point(91, 54)
        Me._txtValor_36.MaxLength = 0
        Me._txtValor_36.Name = "_txtValor_36"
        Me._txtValor_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_36.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_36.TabIndex = 68
        Me._txtValor_36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_35
        '
        Me._txtValor_35.AcceptsReturn = True
        Me._txtValor_35.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_35, CType(35, Short))
        Me._txtValor_35.Location = New System.Drawing.Point(297, 31)
        Me._txtValor_35.MaxLength = 0
        Me._txtValor_35.Name = "_txtValor_35"
        Me._txtValor_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_35.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_35.TabIndex = 66
        Me._txtValor_35.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_34
        '
        Me._txtValor_34.AcceptsReturn = True
        Me._txtValor_34.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_34, CType(34, Short))
        Me._txtValor_34.Location = New System.Drawing.Point(194, 31)
        Me._txtValor_34.MaxLength = 0
        Me._txtValor_34.Name = "_txtValor_34"
        Me._txtValor_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_34.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_34.TabIndex = 65
        Me._txtValor_34.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtValor_33
        '
        Me._txtValor_33.AcceptsReturn = True
        Me._txtValor_33.BackColor = System.Drawing.SystemColors.Window
        Me._txtValor_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtValor_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.SetIndex(Me._txtValor_33, CType(33, Short))
        Me._txtValor_33.Location = New System.Drawing.Point(91, 31)
        Me._txtValor_33.MaxLength = 0
        Me._txtValor_33.Name = "_txtValor_33"
        Me._txtValor_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtValor_33.Size = New System.Drawing.Size(97, 21)
        Me._txtValor_33.TabIndex = 64
        Me._txtValor_33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_24
        '
        Me._lblAux_24.AutoSize = True
        Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
        Me._lblAux_24.Location = New System.Drawing.Point(125, 14)
        Me._lblAux_24.Name = "_lblAux_24"
        Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_24.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_24.TabIndex = 60
        Me._lblAux_24.Text = "Ponta"
        '
        '_lblAux_23
        '
        Me._lblAux_23.AutoSize = True
        Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
        Me._lblAux_23.Location = New System.Drawing.Point(210, 14)
        Me._lblAux_23.Name = "_lblAux_23"
        Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_23.Size = New System.Drawing.Size(71, 13)
        Me._lblAux_23.TabIndex = 61
        Me._lblAux_23.Text = "Intermediário"
        '
        '_lblAux_22
        '
        Me._lblAux_22.AutoSize = True
        Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(319, 14)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_22.TabIndex = 62
        Me._lblAux_22.Text = "Fora Ponta"
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(6, 58)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(86, 13)
        Me._lblAux_21.TabIndex = 67
        Me._lblAux_21.Text = "Corte kWh Leit.:"
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(6, 35)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(88, 13)
        Me._lblAux_20.TabIndex = 63
        Me._lblAux_20.Text = "Deslig.kWh Leit.:"
        '
        'frmCadastroConsumidorLeiturasGrupoB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(417, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(433, 560)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(433, 560)
        Me.Name = "frmCadastroConsumidorLeiturasGrupoB"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Leituras Grupo B"
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_3.PerformLayout()
        Me._fmeAux_4.ResumeLayout(False)
        Me._fmeAux_4.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
