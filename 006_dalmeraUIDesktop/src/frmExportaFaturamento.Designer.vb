<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportaFaturamento
	Inherits System.Windows.Forms.Form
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
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents opbEmAbertos As System.Windows.Forms.RadioButton
	Public WithEvents opbMesAnoFaturamento As System.Windows.Forms.RadioButton
	Public WithEvents opbVencimento As System.Windows.Forms.RadioButton
	Public WithEvents opbArrecacao As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents dtpInicio As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportaFaturamento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdExporta = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.opbEmAbertos = New System.Windows.Forms.RadioButton()
        Me.opbMesAnoFaturamento = New System.Windows.Forms.RadioButton()
        Me.opbVencimento = New System.Windows.Forms.RadioButton()
        Me.opbArrecacao = New System.Windows.Forms.RadioButton()
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
        Me.chkGrupoB = New System.Windows.Forms.CheckBox()
        Me.chkGrupoA = New System.Windows.Forms.CheckBox()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.dtpInicio = New System.Windows.Forms.DateTimePicker()
        Me.dtpFinal = New System.Windows.Forms.DateTimePicker()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdfaturamento = New System.Windows.Forms.FolderBrowserDialog()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
        Me.cmdExporta.Location = New System.Drawing.Point(5, 1)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
        Me.cmdExporta.TabIndex = 0
        Me.cmdExporta.Text = "&Exportar"
        Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(78, 1)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(5, 155)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 17
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(34, 157)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(332, 21)
        Me.txtArquivo.TabIndex = 18
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.opbEmAbertos)
        Me._fmeAux_1.Controls.Add(Me.opbMesAnoFaturamento)
        Me._fmeAux_1.Controls.Add(Me.opbVencimento)
        Me._fmeAux_1.Controls.Add(Me.opbArrecacao)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(5, 59)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(133, 93)
        Me._fmeAux_1.TabIndex = 5
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Opções"
        '
        'opbEmAbertos
        '
        Me.opbEmAbertos.BackColor = System.Drawing.SystemColors.Control
        Me.opbEmAbertos.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbEmAbertos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbEmAbertos.Location = New System.Drawing.Point(8, 67)
        Me.opbEmAbertos.Name = "opbEmAbertos"
        Me.opbEmAbertos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbEmAbertos.Size = New System.Drawing.Size(106, 16)
        Me.opbEmAbertos.TabIndex = 9
        Me.opbEmAbertos.TabStop = True
        Me.opbEmAbertos.Text = "Em Abertos"
        Me.opbEmAbertos.UseVisualStyleBackColor = False
        '
        'opbMesAnoFaturamento
        '
        Me.opbMesAnoFaturamento.BackColor = System.Drawing.SystemColors.Control
        Me.opbMesAnoFaturamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbMesAnoFaturamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbMesAnoFaturamento.Location = New System.Drawing.Point(8, 51)
        Me.opbMesAnoFaturamento.Name = "opbMesAnoFaturamento"
        Me.opbMesAnoFaturamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbMesAnoFaturamento.Size = New System.Drawing.Size(106, 16)
        Me.opbMesAnoFaturamento.TabIndex = 8
        Me.opbMesAnoFaturamento.TabStop = True
        Me.opbMesAnoFaturamento.Text = "Por Faturamento"
        Me.opbMesAnoFaturamento.UseVisualStyleBackColor = False
        '
        'opbVencimento
        '
        Me.opbVencimento.BackColor = System.Drawing.SystemColors.Control
        Me.opbVencimento.Checked = True
        Me.opbVencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbVencimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbVencimento.Location = New System.Drawing.Point(8, 19)
        Me.opbVencimento.Name = "opbVencimento"
        Me.opbVencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbVencimento.Size = New System.Drawing.Size(106, 15)
        Me.opbVencimento.TabIndex = 6
        Me.opbVencimento.TabStop = True
        Me.opbVencimento.Text = "Por Vencimento"
        Me.opbVencimento.UseVisualStyleBackColor = False
        '
        'opbArrecacao
        '
        Me.opbArrecacao.BackColor = System.Drawing.SystemColors.Control
        Me.opbArrecacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbArrecacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbArrecacao.Location = New System.Drawing.Point(8, 35)
        Me.opbArrecacao.Name = "opbArrecacao"
        Me.opbArrecacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbArrecacao.Size = New System.Drawing.Size(106, 16)
        Me.opbArrecacao.TabIndex = 7
        Me.opbArrecacao.TabStop = True
        Me.opbArrecacao.Text = "Por Arrecadação"
        Me.opbArrecacao.UseVisualStyleBackColor = False
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.chkGrupoB)
        Me._fmeAux_3.Controls.Add(Me.chkGrupoA)
        Me._fmeAux_3.Enabled = False
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(298, 12)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(61, 20)
        Me._fmeAux_3.TabIndex = 2
        Me._fmeAux_3.TabStop = False
        Me._fmeAux_3.Text = "Grupos"
        Me._fmeAux_3.Visible = False
        '
        'chkGrupoB
        '
        Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoB.Checked = True
        Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoB.Location = New System.Drawing.Point(12, 51)
        Me.chkGrupoB.Name = "chkGrupoB"
        Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoB.Size = New System.Drawing.Size(30, 17)
        Me.chkGrupoB.TabIndex = 4
        Me.chkGrupoB.Text = "B"
        Me.chkGrupoB.UseVisualStyleBackColor = False
        '
        'chkGrupoA
        '
        Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoA.Checked = True
        Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoA.Location = New System.Drawing.Point(12, 25)
        Me.chkGrupoA.Name = "chkGrupoA"
        Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoA.Size = New System.Drawing.Size(33, 18)
        Me.chkGrupoA.TabIndex = 3
        Me.chkGrupoA.Text = "A"
        Me.chkGrupoA.UseVisualStyleBackColor = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.dtpInicio)
        Me._fmeAux_2.Controls.Add(Me.dtpFinal)
        Me._fmeAux_2.Controls.Add(Me.dtpMesAno)
        Me._fmeAux_2.Controls.Add(Me._lblAux_2)
        Me._fmeAux_2.Controls.Add(Me._lblAux_0)
        Me._fmeAux_2.Controls.Add(Me._lblAux_1)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(144, 59)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(219, 93)
        Me._fmeAux_2.TabIndex = 10
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Período"
        '
        'dtpInicio
        '
        Me.dtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInicio.Location = New System.Drawing.Point(32, 17)
        Me.dtpInicio.Name = "dtpInicio"
        Me.dtpInicio.Size = New System.Drawing.Size(180, 21)
        Me.dtpInicio.TabIndex = 12
        '
        'dtpFinal
        '
        Me.dtpFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFinal.Location = New System.Drawing.Point(32, 44)
        Me.dtpFinal.Name = "dtpFinal"
        Me.dtpFinal.Size = New System.Drawing.Size(180, 21)
        Me.dtpFinal.TabIndex = 14
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMesAno.Location = New System.Drawing.Point(59, 69)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(153, 21)
        Me.dtpMesAno.TabIndex = 16
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(8, 75)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_2.TabIndex = 15
        Me._lblAux_2.Text = "Mês/Ano:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(6, 21)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(19, 13)
        Me._lblAux_0.TabIndex = 11
        Me._lblAux_0.Text = "de"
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
        Me._lblAux_1.Size = New System.Drawing.Size(23, 13)
        Me._lblAux_1.TabIndex = 13
        Me._lblAux_1.Text = "até"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(5, 198)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(319, 17)
        Me.ProgressBar.TabIndex = 20
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(5, 182)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(361, 17)
        Me.lblInfo.TabIndex = 19
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(323, 198)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 21
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmExportaFaturamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(373, 219)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_3)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportaFaturamento"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exporta Faturamento"
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fbdfaturamento As System.Windows.Forms.FolderBrowserDialog
#End Region
End Class
