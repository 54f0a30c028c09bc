<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmServicos
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents fmeDados As System.Windows.Forms.GroupBox
	Public WithEvents fmePesquisa As System.Windows.Forms.GroupBox
	Public WithEvents cmdSair As System.Windows.Forms.Button
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'IMPORTANT: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeDados = New System.Windows.Forms.GroupBox()
        Me.btnGerar = New System.Windows.Forms.Button()
        Me.dtpFinal = New System.Windows.Forms.DateTimePicker()
        Me.dtpInicial = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.fmePesquisa = New System.Windows.Forms.GroupBox()
        Me.lvwServicos = New System.Windows.Forms.ListView()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeDados.SuspendLayout()
        Me.fmePesquisa.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeDados
        '
        Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDados.Controls.Add(Me.btnGerar)
        Me.fmeDados.Controls.Add(Me.dtpFinal)
        Me.fmeDados.Controls.Add(Me.dtpInicial)
        Me.fmeDados.Controls.Add(Me._lblAux_0)
        Me.fmeDados.Controls.Add(Me._lblAux_1)
        Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDados.Location = New System.Drawing.Point(4, 12)
        Me.fmeDados.Name = "fmeDados"
        Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDados.Size = New System.Drawing.Size(898, 67)
        Me.fmeDados.TabIndex = 5
        Me.fmeDados.TabStop = False
        Me.fmeDados.Text = "Dados"
        '
        'btnGerar
        '
        Me.btnGerar.BackColor = System.Drawing.SystemColors.Control
        Me.btnGerar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnGerar.Font = New System.Drawing.Font("Tahoma", 7.8!)
        Me.btnGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGerar.Location = New System.Drawing.Point(814, 22)
        Me.btnGerar.Name = "btnGerar"
        Me.btnGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGerar.Size = New System.Drawing.Size(73, 25)
        Me.btnGerar.TabIndex = 6
        Me.btnGerar.Text = "&Gerar"
        Me.btnGerar.UseVisualStyleBackColor = False
        '
        'dtpFinal
        '
        Me.dtpFinal.Font = New System.Drawing.Font("Tahoma", 7.8!)
        Me.dtpFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFinal.Location = New System.Drawing.Point(319, 22)
        Me.dtpFinal.Name = "dtpFinal"
        Me.dtpFinal.Size = New System.Drawing.Size(115, 20)
        Me.dtpFinal.TabIndex = 20
        '
        'dtpInicial
        '
        Me.dtpInicial.Font = New System.Drawing.Font("Tahoma", 7.8!)
        Me.dtpInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInicial.Location = New System.Drawing.Point(103, 23)
        Me.dtpInicial.Name = "dtpInicial"
        Me.dtpInicial.Size = New System.Drawing.Size(118, 20)
        Me.dtpInicial.TabIndex = 19
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(10, 25)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(71, 13)
        Me._lblAux_0.TabIndex = 18
        Me._lblAux_0.Text = "Data Inicio:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(239, 25)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_1.TabIndex = 15
        Me._lblAux_1.Text = "Data Fim:"
        '
        'fmePesquisa
        '
        Me.fmePesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.fmePesquisa.Controls.Add(Me.lvwServicos)
        Me.fmePesquisa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmePesquisa.Location = New System.Drawing.Point(4, 85)
        Me.fmePesquisa.Name = "fmePesquisa"
        Me.fmePesquisa.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmePesquisa.Size = New System.Drawing.Size(898, 305)
        Me.fmePesquisa.TabIndex = 3
        Me.fmePesquisa.TabStop = False
        Me.fmePesquisa.Text = "Serviços Executados"
        '
        'lvwServicos
        '
        Me.lvwServicos.BackColor = System.Drawing.SystemColors.Window
        Me.lvwServicos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwServicos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwServicos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwServicos.FullRowSelect = True
        Me.lvwServicos.GridLines = True
        Me.lvwServicos.HideSelection = False
        Me.lvwServicos.Location = New System.Drawing.Point(11, 22)
        Me.lvwServicos.Name = "lvwServicos"
        Me.lvwServicos.Size = New System.Drawing.Size(876, 272)
        Me.lvwServicos.TabIndex = 2
        Me.lvwServicos.UseCompatibleStateImageBehavior = False
        Me.lvwServicos.View = System.Windows.Forms.View.Details
        '
        'cmdSair
        '
        Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.Location = New System.Drawing.Point(829, 395)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSair.Size = New System.Drawing.Size(73, 25)
        Me.cmdSair.TabIndex = 2
        Me.cmdSair.Text = "&Fechar"
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'FrmServicos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdSair
        Me.ClientSize = New System.Drawing.Size(914, 432)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeDados)
        Me.Controls.Add(Me.fmePesquisa)
        Me.Controls.Add(Me.cmdSair)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(16, 120)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmServicos"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Serviço - Arrecadação Automática"
        Me.fmeDados.ResumeLayout(False)
        Me.fmeDados.PerformLayout()
        Me.fmePesquisa.ResumeLayout(False)
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents lvwServicos As System.Windows.Forms.ListView
    Public WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
    Public WithEvents btnGerar As System.Windows.Forms.Button
    Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
#End Region
End Class
