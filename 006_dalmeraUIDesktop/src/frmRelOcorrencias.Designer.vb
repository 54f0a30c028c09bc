<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelOcorrencias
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
	Public WithEvents txtArq As System.Windows.Forms.TextBox
	Public WithEvents cmdProcura As System.Windows.Forms.Button
	Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents cmdExportar As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents opbArrec As System.Windows.Forms.RadioButton
	Public WithEvents opbTran As System.Windows.Forms.RadioButton
	Public WithEvents opbLeit As System.Windows.Forms.RadioButton
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents _lsvRotas_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lsvRotas_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents lsvRotas As System.Windows.Forms.ListView
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents _lsvOcorrencias_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lsvOcorrencias_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents lsvOcorrencias As System.Windows.Forms.ListView
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.txtArq = New System.Windows.Forms.TextBox
		Me.cmdProcura = New System.Windows.Forms.Button
		Me.cmdExportar = New System.Windows.Forms.Button
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.dtpIni = New System.Windows.Forms.DateTimePicker
		Me.opbArrec = New System.Windows.Forms.RadioButton
		Me.opbTran = New System.Windows.Forms.RadioButton
		Me.opbLeit = New System.Windows.Forms.RadioButton
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me.dtpFim = New System.Windows.Forms.DateTimePicker
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.lsvRotas = New System.Windows.Forms.ListView
		Me._lsvRotas_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._lsvRotas_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.lsvOcorrencias = New System.Windows.Forms.ListView
		Me._lsvOcorrencias_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._lsvOcorrencias_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fbdTsee = New System.Windows.Forms.FolderBrowserDialog
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.txtArq)
		Me._fmeAux_3.Controls.Add(Me.cmdProcura)
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(4, 253)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(462, 47)
		Me._fmeAux_3.TabIndex = 14
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Arquivo"
		Me.txtArq.AcceptsReturn = True
		Me.txtArq.BackColor = System.Drawing.SystemColors.Window
		Me.txtArq.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArq.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArq.Location = New System.Drawing.Point(8, 17)
		Me.txtArq.MaxLength = 0
		Me.txtArq.Name = "txtArq"
		Me.txtArq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArq.Size = New System.Drawing.Size(416, 21)
		Me.txtArq.TabIndex = 15
		Me.cmdProcura.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcura.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcura.Location = New System.Drawing.Point(426, 17)
		Me.cmdProcura.Name = "cmdProcura"
		Me.cmdProcura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcura.Size = New System.Drawing.Size(25, 21)
		Me.cmdProcura.TabIndex = 16
		Me.cmdProcura.Text = "..."
		Me.cmdProcura.UseVisualStyleBackColor = False
		Me.cmdExportar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExportar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExportar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExportar.Location = New System.Drawing.Point(217, 306)
		Me.cmdExportar.Name = "cmdExportar"
		Me.cmdExportar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExportar.Size = New System.Drawing.Size(81, 25)
		Me.cmdExportar.TabIndex = 18
		Me.cmdExportar.Text = "&Exportar"
		Me.cmdExportar.UseVisualStyleBackColor = False
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(133, 306)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(81, 25)
		Me.cmdProcessar.TabIndex = 17
		Me.cmdProcessar.Text = "&Processar"
		Me.cmdProcessar.UseVisualStyleBackColor = False
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.dtpIni)
		Me._fmeAux_2.Controls.Add(Me.opbArrec)
		Me._fmeAux_2.Controls.Add(Me.opbTran)
		Me._fmeAux_2.Controls.Add(Me.opbLeit)
		Me._fmeAux_2.Controls.Add(Me.dtpMesAno)
		Me._fmeAux_2.Controls.Add(Me.dtpFim)
		Me._fmeAux_2.Controls.Add(Me._lblAux_2)
		Me._fmeAux_2.Controls.Add(Me._lblAux_1)
		Me._fmeAux_2.Controls.Add(Me._lblAux_0)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(5, 6)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(462, 78)
		Me._fmeAux_2.TabIndex = 0
		Me._fmeAux_2.TabStop = False
		Me.dtpIni.CustomFormat = "MM/yyyy"
		Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpIni.Location = New System.Drawing.Point(245, 33)
		Me.dtpIni.Name = "dtpIni"
		Me.dtpIni.Size = New System.Drawing.Size(59, 21)
		Me.dtpIni.TabIndex = 7
		Me.opbArrec.BackColor = System.Drawing.SystemColors.Control
		Me.opbArrec.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbArrec.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbArrec.Location = New System.Drawing.Point(310, 2)
		Me.opbArrec.Name = "opbArrec"
		Me.opbArrec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbArrec.Size = New System.Drawing.Size(113, 24)
		Me.opbArrec.TabIndex = 3
		Me.opbArrec.Text = "em Arrecadação"
		Me.opbArrec.UseVisualStyleBackColor = False
		Me.opbTran.BackColor = System.Drawing.SystemColors.Control
		Me.opbTran.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbTran.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbTran.Location = New System.Drawing.Point(172, 1)
		Me.opbTran.Name = "opbTran"
		Me.opbTran.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbTran.Size = New System.Drawing.Size(110, 25)
		Me.opbTran.TabIndex = 2
		Me.opbTran.Text = "em Faturamento"
		Me.opbTran.UseVisualStyleBackColor = False
		Me.opbLeit.BackColor = System.Drawing.SystemColors.Control
		Me.opbLeit.Checked = True
		Me.opbLeit.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbLeit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbLeit.Location = New System.Drawing.Point(13, 2)
		Me.opbLeit.Name = "opbLeit"
		Me.opbLeit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbLeit.Size = New System.Drawing.Size(140, 24)
		Me.opbLeit.TabIndex = 1
		Me.opbLeit.TabStop = True
		Me.opbLeit.Text = "Caderno de Leitura"
		Me.opbLeit.UseVisualStyleBackColor = False
		Me.dtpMesAno.CustomFormat = "MM/yyyy"
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.Location = New System.Drawing.Point(69, 33)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(65, 21)
		Me.dtpMesAno.TabIndex = 5
		Me.dtpFim.CustomFormat = "MM/yyyy"
		Me.dtpFim.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpFim.Location = New System.Drawing.Point(343, 33)
		Me.dtpFim.Name = "dtpFim"
		Me.dtpFim.Size = New System.Drawing.Size(65, 21)
		Me.dtpFim.TabIndex = 9
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.Enabled = False
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(313, 37)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(23, 13)
		Me._lblAux_2.TabIndex = 8
		Me._lblAux_2.Text = "até"
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.Enabled = False
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(184, 37)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(58, 13)
		Me._lblAux_1.TabIndex = 6
		Me._lblAux_1.Text = "Período de"
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(10, 37)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(53, 13)
		Me._lblAux_0.TabIndex = 4
		Me._lblAux_0.Text = "Mês/Ano:"
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.lsvRotas)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(313, 90)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(154, 157)
		Me._fmeAux_1.TabIndex = 12
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Rotas"
		Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
		Me.lsvRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lsvRotas.CheckBoxes = True
		Me.lsvRotas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lsvRotas_ColumnHeader_1, Me._lsvRotas_ColumnHeader_2})
		Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvRotas.FullRowSelect = True
		Me.lsvRotas.GridLines = True
		Me.lsvRotas.HideSelection = False
		Me.lsvRotas.LabelWrap = False
		Me.lsvRotas.Location = New System.Drawing.Point(7, 19)
		Me.lsvRotas.Name = "lsvRotas"
		Me.lsvRotas.Size = New System.Drawing.Size(140, 129)
		Me.lsvRotas.TabIndex = 13
		Me.lsvRotas.UseCompatibleStateImageBehavior = False
		Me.lsvRotas.View = System.Windows.Forms.View.Details
		Me._lsvRotas_ColumnHeader_1.Text = "Descricao"
		Me._lsvRotas_ColumnHeader_1.Width = 353
		Me._lsvRotas_ColumnHeader_2.Text = "cod"
		Me._lsvRotas_ColumnHeader_2.Width = 0
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.lsvOcorrencias)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(5, 90)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(304, 157)
		Me._fmeAux_0.TabIndex = 10
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Ocorrências"
		Me.lsvOcorrencias.BackColor = System.Drawing.SystemColors.Window
		Me.lsvOcorrencias.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lsvOcorrencias.CheckBoxes = True
		Me.lsvOcorrencias.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lsvOcorrencias_ColumnHeader_1, Me._lsvOcorrencias_ColumnHeader_2})
		Me.lsvOcorrencias.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lsvOcorrencias.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvOcorrencias.FullRowSelect = True
		Me.lsvOcorrencias.GridLines = True
		Me.lsvOcorrencias.HideSelection = False
		Me.lsvOcorrencias.LabelWrap = False
		Me.lsvOcorrencias.Location = New System.Drawing.Point(5, 19)
		Me.lsvOcorrencias.Name = "lsvOcorrencias"
		Me.lsvOcorrencias.Size = New System.Drawing.Size(293, 129)
		Me.lsvOcorrencias.TabIndex = 11
		Me.lsvOcorrencias.UseCompatibleStateImageBehavior = False
		Me.lsvOcorrencias.View = System.Windows.Forms.View.Details
		Me._lsvOcorrencias_ColumnHeader_1.Text = "Descricao"
		Me._lsvOcorrencias_ColumnHeader_1.Width = 353
		Me._lsvOcorrencias_ColumnHeader_2.Text = "cod"
		Me._lsvOcorrencias_ColumnHeader_2.Width = 0
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(301, 306)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(81, 25)
		Me.cmdImprimir.TabIndex = 19
		Me.cmdImprimir.Text = "&Imprimir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(385, 306)
        Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 25)
		Me.cmdFechar.TabIndex = 20
        Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.ProgressBar.Location = New System.Drawing.Point(5, 360)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(420, 17)
		Me.ProgressBar.TabIndex = 22
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(5, 344)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(462, 17)
		Me.lblInfo.TabIndex = 21
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(424, 360)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 23
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(476, 383)
		Me.ControlBox = False
		Me.Controls.Add(Me._fmeAux_3)
		Me.Controls.Add(Me.cmdExportar)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(492, 422)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(492, 422)
		Me.Name = "frmRelOcorrencias"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Relatório de Ocorrências"
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_0.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents fbdTsee As System.Windows.Forms.FolderBrowserDialog
#End Region 
End Class
