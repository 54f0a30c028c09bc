<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalm
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'O Windows Form Designer requer isto
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btFechar As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents chkInativos As System.Windows.Forms.CheckBox
    Public WithEvents chkCortados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents cboLeituras As System.Windows.Forms.ComboBox
    Public WithEvents cbxDiaVencU As System.Windows.Forms.ComboBox
	Public WithEvents lsvRotas As System.Windows.Forms.ListView
	Public WithEvents dtpLeitura As System.Windows.Forms.DateTimePicker
	Public WithEvents lblAUX As System.Windows.Forms.Label
	Public WithEvents lblLeituras As System.Windows.Forms.Label
    Public WithEvents lblDiaVcto As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.btFechar = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.chkInativos = New System.Windows.Forms.CheckBox
		Me.chkCortados = New System.Windows.Forms.CheckBox
		Me.chkDesligados = New System.Windows.Forms.CheckBox
		Me.txtMesAno = New System.Windows.Forms.TextBox
		Me.cboLeituras = New System.Windows.Forms.ComboBox
		Me.cbxDiaVencU = New System.Windows.Forms.ComboBox
		Me.lsvRotas = New System.Windows.Forms.ListView
		Me.dtpLeitura = New System.Windows.Forms.DateTimePicker
		Me.lblAUX = New System.Windows.Forms.Label
		Me.lblLeituras = New System.Windows.Forms.Label
		Me.lblDiaVcto = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(136, 310)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(97, 25)
		Me.cmdProcessar.TabIndex = 14
		Me.cmdProcessar.TabStop = False
		Me.cmdProcessar.Text = "&Processar"
		Me.ToolTip1.SetToolTip(Me.cmdProcessar, "Gera os arquivos de Leitura")
		Me.cmdProcessar.UseVisualStyleBackColor = False
		Me.btFechar.BackColor = System.Drawing.SystemColors.Control
		Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btFechar.Location = New System.Drawing.Point(240, 310)
		Me.btFechar.Name = "btFechar"
		Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btFechar.Size = New System.Drawing.Size(97, 25)
		Me.btFechar.TabIndex = 15
		Me.btFechar.TabStop = False
		Me.btFechar.Text = "&Fechar"
		Me.btFechar.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkInativos)
        Me.Frame1.Controls.Add(Me.chkCortados)
        Me.Frame1.Controls.Add(Me.chkDesligados)
        Me.Frame1.Controls.Add(Me.txtMesAno)
        Me.Frame1.Controls.Add(Me.cboLeituras)
        Me.Frame1.Controls.Add(Me.cbxDiaVencU)
        Me.Frame1.Controls.Add(Me.lsvRotas)
        Me.Frame1.Controls.Add(Me.dtpLeitura)
        Me.Frame1.Controls.Add(Me.lblAUX)
        Me.Frame1.Controls.Add(Me.lblLeituras)
        Me.Frame1.Controls.Add(Me.lblDiaVcto)
        Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowFrame
		Me.Frame1.Location = New System.Drawing.Point(8, 6)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(331, 259)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Configurações"
		Me.chkInativos.BackColor = System.Drawing.SystemColors.Control
		Me.chkInativos.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInativos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInativos.Location = New System.Drawing.Point(218, 69)
		Me.chkInativos.Name = "chkInativos"
		Me.chkInativos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInativos.Size = New System.Drawing.Size(103, 19)
		Me.chkInativos.TabIndex = 9
		Me.chkInativos.Text = "Desativados"
		Me.chkInativos.UseVisualStyleBackColor = False
		Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
		Me.chkCortados.Checked = True
		Me.chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCortados.Location = New System.Drawing.Point(218, 45)
		Me.chkCortados.Name = "chkCortados"
		Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCortados.Size = New System.Drawing.Size(103, 17)
		Me.chkCortados.TabIndex = 8
		Me.chkCortados.Text = "Cortados"
		Me.chkCortados.UseVisualStyleBackColor = False
		Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
		Me.chkDesligados.Checked = True
		Me.chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesligados.Location = New System.Drawing.Point(218, 20)
		Me.chkDesligados.Name = "chkDesligados"
		Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesligados.Size = New System.Drawing.Size(103, 19)
		Me.chkDesligados.TabIndex = 7
		Me.chkDesligados.Text = "Desligados"
		Me.chkDesligados.UseVisualStyleBackColor = False
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.Location = New System.Drawing.Point(88, 16)
		Me.txtMesAno.MaxLength = 0
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.Size = New System.Drawing.Size(65, 21)
		Me.txtMesAno.TabIndex = 2
		Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.cboLeituras.BackColor = System.Drawing.SystemColors.Window
		Me.cboLeituras.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboLeituras.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLeituras.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboLeituras.Items.AddRange(New Object(){"Enviar", "Receber"})
		Me.cboLeituras.Location = New System.Drawing.Point(88, 41)
		Me.cboLeituras.Name = "cboLeituras"
		Me.cboLeituras.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboLeituras.Size = New System.Drawing.Size(89, 21)
		Me.cboLeituras.TabIndex = 4
		Me.cbxDiaVencU.BackColor = System.Drawing.SystemColors.Window
		Me.cbxDiaVencU.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbxDiaVencU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbxDiaVencU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cbxDiaVencU.Location = New System.Drawing.Point(88, 93)
		Me.cbxDiaVencU.Name = "cbxDiaVencU"
		Me.cbxDiaVencU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbxDiaVencU.Size = New System.Drawing.Size(57, 21)
		Me.cbxDiaVencU.TabIndex = 6
		Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
		Me.lsvRotas.CheckBoxes = True
		Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvRotas.HideSelection = False
		Me.lsvRotas.LabelEdit = True
		Me.lsvRotas.Location = New System.Drawing.Point(8, 119)
		Me.lsvRotas.Name = "lsvRotas"
		Me.lsvRotas.Size = New System.Drawing.Size(313, 129)
		Me.lsvRotas.TabIndex = 10
		Me.lsvRotas.UseCompatibleStateImageBehavior = False
		Me.lsvRotas.View = System.Windows.Forms.View.List
		Me.dtpLeitura.CustomFormat = "dd/MM/yyyy"
		Me.dtpLeitura.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpLeitura.Location = New System.Drawing.Point(88, 67)
		Me.dtpLeitura.Name = "dtpLeitura"
		Me.dtpLeitura.Size = New System.Drawing.Size(89, 21)
		Me.dtpLeitura.TabIndex = 16
		Me.lblAUX.BackColor = System.Drawing.SystemColors.Control
		Me.lblAUX.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAUX.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAUX.Location = New System.Drawing.Point(8, 71)
		Me.lblAUX.Name = "lblAUX"
		Me.lblAUX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAUX.Size = New System.Drawing.Size(50, 13)
		Me.lblAUX.TabIndex = 17
		Me.lblAUX.Text = "Leitura:"
		Me.lblLeituras.AutoSize = True
		Me.lblLeituras.BackColor = System.Drawing.SystemColors.Control
		Me.lblLeituras.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLeituras.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLeituras.Location = New System.Drawing.Point(8, 44)
		Me.lblLeituras.Name = "lblLeituras"
		Me.lblLeituras.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLeituras.Size = New System.Drawing.Size(49, 13)
		Me.lblLeituras.TabIndex = 3
		Me.lblLeituras.Text = "Leituras:"
        Me.lblDiaVcto.AutoSize = True
        Me.lblDiaVcto.BackColor = System.Drawing.SystemColors.Control
        Me.lblDiaVcto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiaVcto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiaVcto.Location = New System.Drawing.Point(8, 97)
        Me.lblDiaVcto.Name = "lblDiaVcto"
        Me.lblDiaVcto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiaVcto.Size = New System.Drawing.Size(76, 13)
        Me.lblDiaVcto.TabIndex = 5
        Me.lblDiaVcto.Text = "Vencto no dia:"
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 20)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(81, 13)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Mês da Leitura:"
		Me.ProgressBar.Location = New System.Drawing.Point(8, 287)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(286, 17)
		Me.ProgressBar.TabIndex = 12
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(294, 287)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 13
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(8, 271)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(329, 17)
		Me.lblInfo.TabIndex = 11
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.btFechar
		Me.ClientSize = New System.Drawing.Size(344, 341)
		Me.ControlBox = False
		Me.Controls.Add(Me.btFechar)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(117, 359)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(360, 380)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(360, 380)
		Me.Name = "frmPalm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Importar/Exportar leituras "
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
