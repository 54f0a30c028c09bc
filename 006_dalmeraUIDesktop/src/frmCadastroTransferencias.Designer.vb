<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCadastroTransferencias
    Inherits System.Windows.Forms.Form

    'Form remplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents txtCodDes As System.Windows.Forms.TextBox
    Public WithEvents txtBaiDes As System.Windows.Forms.TextBox
    Public WithEvents txtCepDes As System.Windows.Forms.TextBox
    Public WithEvents txtUfDes As System.Windows.Forms.TextBox
    Public WithEvents txtDisDes As System.Windows.Forms.TextBox
    Public WithEvents txtCidDes As System.Windows.Forms.TextBox
    Public WithEvents cmdBusDes As System.Windows.Forms.Button
    Public WithEvents txtEndDes As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents txtCodOrg As System.Windows.Forms.TextBox
    Public WithEvents txtBaiOrg As System.Windows.Forms.TextBox
    Public WithEvents txtCepOrg As System.Windows.Forms.TextBox
    Public WithEvents txtUfOrg As System.Windows.Forms.TextBox
    Public WithEvents txtDisOrg As System.Windows.Forms.TextBox
    Public WithEvents txtCidOrg As System.Windows.Forms.TextBox
    Public WithEvents cmdBusOrg As System.Windows.Forms.Button
    Public WithEvents txtEndOrg As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdProcessar = New System.Windows.Forms.Button
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox
        Me.txtCodDes = New System.Windows.Forms.TextBox
        Me.txtBaiDes = New System.Windows.Forms.TextBox
        Me.txtCepDes = New System.Windows.Forms.TextBox
        Me.txtUfDes = New System.Windows.Forms.TextBox
        Me.txtDisDes = New System.Windows.Forms.TextBox
        Me.txtCidDes = New System.Windows.Forms.TextBox
        Me.cmdBusDes = New System.Windows.Forms.Button
        Me.txtEndDes = New System.Windows.Forms.TextBox
        Me._lblAux_13 = New System.Windows.Forms.Label
        Me._lblAux_9 = New System.Windows.Forms.Label
        Me._lblAux_7 = New System.Windows.Forms.Label
        Me._lblAux_12 = New System.Windows.Forms.Label
        Me._lblAux_11 = New System.Windows.Forms.Label
        Me._lblAux_8 = New System.Windows.Forms.Label
        Me._lblAux_10 = New System.Windows.Forms.Label
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.txtCodOrg = New System.Windows.Forms.TextBox
        Me.txtBaiOrg = New System.Windows.Forms.TextBox
        Me.txtCepOrg = New System.Windows.Forms.TextBox
        Me.txtUfOrg = New System.Windows.Forms.TextBox
        Me.txtDisOrg = New System.Windows.Forms.TextBox
        Me.txtCidOrg = New System.Windows.Forms.TextBox
        Me.cmdBusOrg = New System.Windows.Forms.Button
        Me.txtEndOrg = New System.Windows.Forms.TextBox
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(500, 345)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 33)
        Me.cmdFechar.TabIndex = 36
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(425, 345)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 33)
        Me.cmdProcessar.TabIndex = 35
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.txtCodDes)
        Me._fmeAux_1.Controls.Add(Me.txtBaiDes)
        Me._fmeAux_1.Controls.Add(Me.txtCepDes)
        Me._fmeAux_1.Controls.Add(Me.txtUfDes)
        Me._fmeAux_1.Controls.Add(Me.txtDisDes)
        Me._fmeAux_1.Controls.Add(Me.txtCidDes)
        Me._fmeAux_1.Controls.Add(Me.cmdBusDes)
        Me._fmeAux_1.Controls.Add(Me.txtEndDes)
        Me._fmeAux_1.Controls.Add(Me._lblAux_13)
        Me._fmeAux_1.Controls.Add(Me._lblAux_9)
        Me._fmeAux_1.Controls.Add(Me._lblAux_7)
        Me._fmeAux_1.Controls.Add(Me._lblAux_12)
        Me._fmeAux_1.Controls.Add(Me._lblAux_11)
        Me._fmeAux_1.Controls.Add(Me._lblAux_8)
        Me._fmeAux_1.Controls.Add(Me._lblAux_10)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(7, 176)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(567, 165)
        Me._fmeAux_1.TabIndex = 16
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Destino"
        '
        'txtCodDes
        '
        Me.txtCodDes.AcceptsReturn = True
        Me.txtCodDes.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodDes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodDes.Location = New System.Drawing.Point(429, 16)
        Me.txtCodDes.MaxLength = 15
        Me.txtCodDes.Name = "txtCodDes"
        Me.txtCodDes.ReadOnly = True
        Me.txtCodDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodDes.Size = New System.Drawing.Size(99, 21)
        Me.txtCodDes.TabIndex = 22
        Me.txtCodDes.TabStop = False
        Me.txtCodDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBaiDes
        '
        Me.txtBaiDes.AcceptsReturn = True
        Me.txtBaiDes.BackColor = System.Drawing.SystemColors.Window
        Me.txtBaiDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBaiDes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBaiDes.Location = New System.Drawing.Point(61, 103)
        Me.txtBaiDes.MaxLength = 60
        Me.txtBaiDes.Name = "txtBaiDes"
        Me.txtBaiDes.ReadOnly = True
        Me.txtBaiDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBaiDes.Size = New System.Drawing.Size(495, 21)
        Me.txtBaiDes.TabIndex = 29
        Me.txtBaiDes.TabStop = False
        Me.txtBaiDes.Tag = "unidb"
        '
        'txtCepDes
        '
        Me.txtCepDes.AcceptsReturn = True
        Me.txtCepDes.BackColor = System.Drawing.SystemColors.Window
        Me.txtCepDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCepDes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCepDes.Location = New System.Drawing.Point(261, 16)
        Me.txtCepDes.MaxLength = 10
        Me.txtCepDes.Name = "txtCepDes"
        Me.txtCepDes.ReadOnly = True
        Me.txtCepDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCepDes.Size = New System.Drawing.Size(81, 21)
        Me.txtCepDes.TabIndex = 20
        Me.txtCepDes.TabStop = False
        Me.txtCepDes.Tag = "unidb"
        Me.txtCepDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUfDes
        '
        Me.txtUfDes.AcceptsReturn = True
        Me.txtUfDes.BackColor = System.Drawing.SystemColors.Window
        Me.txtUfDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUfDes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUfDes.Location = New System.Drawing.Point(62, 16)
        Me.txtUfDes.MaxLength = 2
        Me.txtUfDes.Name = "txtUfDes"
        Me.txtUfDes.ReadOnly = True
        Me.txtUfDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUfDes.Size = New System.Drawing.Size(33, 21)
        Me.txtUfDes.TabIndex = 18
        Me.txtUfDes.TabStop = False
        Me.txtUfDes.Tag = "unidb"
        Me.txtUfDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDisDes
        '
        Me.txtDisDes.AcceptsReturn = True
        Me.txtDisDes.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisDes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisDes.Location = New System.Drawing.Point(61, 74)
        Me.txtDisDes.MaxLength = 60
        Me.txtDisDes.Name = "txtDisDes"
        Me.txtDisDes.ReadOnly = True
        Me.txtDisDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisDes.Size = New System.Drawing.Size(495, 21)
        Me.txtDisDes.TabIndex = 27
        Me.txtDisDes.TabStop = False
        '
        'txtCidDes
        '
        Me.txtCidDes.AcceptsReturn = True
        Me.txtCidDes.BackColor = System.Drawing.SystemColors.Window
        Me.txtCidDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCidDes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCidDes.Location = New System.Drawing.Point(61, 45)
        Me.txtCidDes.MaxLength = 50
        Me.txtCidDes.Name = "txtCidDes"
        Me.txtCidDes.ReadOnly = True
        Me.txtCidDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCidDes.Size = New System.Drawing.Size(495, 21)
        Me.txtCidDes.TabIndex = 25
        Me.txtCidDes.TabStop = False
        Me.txtCidDes.Tag = "unidb"
        '
        'cmdBusDes
        '
        Me.cmdBusDes.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBusDes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBusDes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBusDes.Location = New System.Drawing.Point(530, 16)
        Me.cmdBusDes.Name = "cmdBusDes"
        Me.cmdBusDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBusDes.Size = New System.Drawing.Size(26, 21)
        Me.cmdBusDes.TabIndex = 23
        Me.cmdBusDes.TabStop = False
        Me.cmdBusDes.Text = "..."
        Me.cmdBusDes.UseVisualStyleBackColor = False
        '
        'txtEndDes
        '
        Me.txtEndDes.AcceptsReturn = True
        Me.txtEndDes.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEndDes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndDes.Location = New System.Drawing.Point(61, 133)
        Me.txtEndDes.MaxLength = 60
        Me.txtEndDes.Name = "txtEndDes"
        Me.txtEndDes.ReadOnly = True
        Me.txtEndDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndDes.Size = New System.Drawing.Size(495, 21)
        Me.txtEndDes.TabIndex = 31
        Me.txtEndDes.TabStop = False
        Me.txtEndDes.Tag = "unidb"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(384, 20)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_13.TabIndex = 21
        Me._lblAux_13.Text = "Código:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(1, 78)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_9.TabIndex = 26
        Me._lblAux_9.Text = "Distrito:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(1, 20)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_7.TabIndex = 17
        Me._lblAux_7.Text = "U.F.:"
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(220, 20)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(39, 13)
        Me._lblAux_12.TabIndex = 19
        Me._lblAux_12.Text = "C.E.P.:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(1, 136)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(62, 13)
        Me._lblAux_11.TabIndex = 30
        Me._lblAux_11.Text = "Endereço:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(1, 49)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_8.TabIndex = 24
        Me._lblAux_8.Text = "Cidade:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(1, 107)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_10.TabIndex = 28
        Me._lblAux_10.Text = "Bairro:"
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtCodOrg)
        Me._fmeAux_0.Controls.Add(Me.txtBaiOrg)
        Me._fmeAux_0.Controls.Add(Me.txtCepOrg)
        Me._fmeAux_0.Controls.Add(Me.txtUfOrg)
        Me._fmeAux_0.Controls.Add(Me.txtDisOrg)
        Me._fmeAux_0.Controls.Add(Me.txtCidOrg)
        Me._fmeAux_0.Controls.Add(Me.cmdBusOrg)
        Me._fmeAux_0.Controls.Add(Me.txtEndOrg)
        Me._fmeAux_0.Controls.Add(Me._lblAux_6)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Controls.Add(Me._lblAux_5)
        Me._fmeAux_0.Controls.Add(Me._lblAux_4)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_3)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(6, 8)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(567, 165)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Origem"
        '
        'txtCodOrg
        '
        Me.txtCodOrg.AcceptsReturn = True
        Me.txtCodOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodOrg.Location = New System.Drawing.Point(429, 16)
        Me.txtCodOrg.MaxLength = 15
        Me.txtCodOrg.Name = "txtCodOrg"
        Me.txtCodOrg.ReadOnly = True
        Me.txtCodOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodOrg.Size = New System.Drawing.Size(99, 21)
        Me.txtCodOrg.TabIndex = 6
        Me.txtCodOrg.TabStop = False
        Me.txtCodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBaiOrg
        '
        Me.txtBaiOrg.AcceptsReturn = True
        Me.txtBaiOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtBaiOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBaiOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBaiOrg.Location = New System.Drawing.Point(61, 103)
        Me.txtBaiOrg.MaxLength = 60
        Me.txtBaiOrg.Name = "txtBaiOrg"
        Me.txtBaiOrg.ReadOnly = True
        Me.txtBaiOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBaiOrg.Size = New System.Drawing.Size(495, 21)
        Me.txtBaiOrg.TabIndex = 13
        Me.txtBaiOrg.TabStop = False
        Me.txtBaiOrg.Tag = "unidb"
        '
        'txtCepOrg
        '
        Me.txtCepOrg.AcceptsReturn = True
        Me.txtCepOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtCepOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCepOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCepOrg.Location = New System.Drawing.Point(261, 16)
        Me.txtCepOrg.MaxLength = 10
        Me.txtCepOrg.Name = "txtCepOrg"
        Me.txtCepOrg.ReadOnly = True
        Me.txtCepOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCepOrg.Size = New System.Drawing.Size(81, 21)
        Me.txtCepOrg.TabIndex = 4
        Me.txtCepOrg.TabStop = False
        Me.txtCepOrg.Tag = "unidb"
        Me.txtCepOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUfOrg
        '
        Me.txtUfOrg.AcceptsReturn = True
        Me.txtUfOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtUfOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUfOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUfOrg.Location = New System.Drawing.Point(62, 16)
        Me.txtUfOrg.MaxLength = 2
        Me.txtUfOrg.Name = "txtUfOrg"
        Me.txtUfOrg.ReadOnly = True
        Me.txtUfOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUfOrg.Size = New System.Drawing.Size(33, 21)
        Me.txtUfOrg.TabIndex = 2
        Me.txtUfOrg.TabStop = False
        Me.txtUfOrg.Tag = "unidb"
        Me.txtUfOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDisOrg
        '
        Me.txtDisOrg.AcceptsReturn = True
        Me.txtDisOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisOrg.Location = New System.Drawing.Point(61, 74)
        Me.txtDisOrg.MaxLength = 60
        Me.txtDisOrg.Name = "txtDisOrg"
        Me.txtDisOrg.ReadOnly = True
        Me.txtDisOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisOrg.Size = New System.Drawing.Size(495, 21)
        Me.txtDisOrg.TabIndex = 11
        Me.txtDisOrg.TabStop = False
        '
        'txtCidOrg
        '
        Me.txtCidOrg.AcceptsReturn = True
        Me.txtCidOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtCidOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCidOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCidOrg.Location = New System.Drawing.Point(61, 45)
        Me.txtCidOrg.MaxLength = 50
        Me.txtCidOrg.Name = "txtCidOrg"
        Me.txtCidOrg.ReadOnly = True
        Me.txtCidOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCidOrg.Size = New System.Drawing.Size(495, 21)
        Me.txtCidOrg.TabIndex = 9
        Me.txtCidOrg.TabStop = False
        Me.txtCidOrg.Tag = "unidb"
        '
        'cmdBusOrg
        '
        Me.cmdBusOrg.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBusOrg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBusOrg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBusOrg.Location = New System.Drawing.Point(530, 16)
        Me.cmdBusOrg.Name = "cmdBusOrg"
        Me.cmdBusOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBusOrg.Size = New System.Drawing.Size(26, 21)
        Me.cmdBusOrg.TabIndex = 7
        Me.cmdBusOrg.TabStop = False
        Me.cmdBusOrg.Text = "..."
        Me.cmdBusOrg.UseVisualStyleBackColor = False
        '
        'txtEndOrg
        '
        Me.txtEndOrg.AcceptsReturn = True
        Me.txtEndOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEndOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndOrg.Location = New System.Drawing.Point(61, 133)
        Me.txtEndOrg.MaxLength = 60
        Me.txtEndOrg.Name = "txtEndOrg"
        Me.txtEndOrg.ReadOnly = True
        Me.txtEndOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndOrg.Size = New System.Drawing.Size(495, 21)
        Me.txtEndOrg.TabIndex = 15
        Me.txtEndOrg.TabStop = False
        Me.txtEndOrg.Tag = "unidb"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(383, 20)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_6.TabIndex = 5
        Me._lblAux_6.Text = "Código:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(1, 78)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_2.TabIndex = 10
        Me._lblAux_2.Text = "Distrito:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(1, 20)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_0.TabIndex = 1
        Me._lblAux_0.Text = "U.F.:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(220, 20)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(39, 13)
        Me._lblAux_5.TabIndex = 3
        Me._lblAux_5.Text = "C.E.P.:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(1, 136)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(62, 13)
        Me._lblAux_4.TabIndex = 14
        Me._lblAux_4.Text = "Endereço:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(1, 49)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_1.TabIndex = 8
        Me._lblAux_1.Text = "Cidade:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(1, 107)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_3.TabIndex = 12
        Me._lblAux_3.Text = "Bairro:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(6, 361)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(372, 17)
        Me.ProgressBar.TabIndex = 33
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(6, 345)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(415, 17)
        Me.lblInfo.TabIndex = 32
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(378, 361)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 34
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmCadastroTransferencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(581, 384)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(597, 423)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(597, 423)
        Me.Name = "frmCadastroTransferencias"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manutenção dos endereços das Unidade Consumidoras e Consumidores"
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
