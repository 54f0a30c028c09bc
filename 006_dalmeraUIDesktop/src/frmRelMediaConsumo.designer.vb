<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelMediaConsumo
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtQtdeMeses As System.Windows.Forms.TextBox
    Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblQtde As System.Windows.Forms.Label
    Public WithEvents lblInicial As System.Windows.Forms.Label
    Public WithEvents lblFinal As System.Windows.Forms.Label
    Public WithEvents fmeAux As System.Windows.Forms.GroupBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelMediaConsumo))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fmeAux = New System.Windows.Forms.GroupBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtQtdeMeses = New System.Windows.Forms.TextBox
		Me.dtpFinal = New System.Windows.Forms.DateTimePicker
		Me.dtpInicial = New System.Windows.Forms.DateTimePicker
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
		Me.lblQtde = New System.Windows.Forms.Label
		Me.lblInicial = New System.Windows.Forms.Label
		Me.lblFinal = New System.Windows.Forms.Label
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.fmeAux.SuspendLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAux.Controls.Add(txtLivro)
		Me.fmeAux.Controls.Add(txtQtdeMeses)
		Me.fmeAux.Controls.Add(dtpFinal)
		Me.fmeAux.Controls.Add(dtpInicial)
		Me.fmeAux.Controls.Add(mfgDados)
		Me.fmeAux.Controls.Add(lblQtde)
		Me.fmeAux.Controls.Add(lblInicial)
		Me.fmeAux.Controls.Add(lblFinal)
		Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.Location = New System.Drawing.Point(4, - 1)
		Me.fmeAux.Name = "fmeAux"
		Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAux.Size = New System.Drawing.Size(602, 161)
		Me.fmeAux.TabIndex = 0
		Me.fmeAux.TabStop = False
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(335, 12)
		Me.txtLivro.MaxLength = 0
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(50, 20)
		Me.txtLivro.TabIndex = 13
		Me.txtQtdeMeses.AcceptsReturn = True
		Me.txtQtdeMeses.BackColor = System.Drawing.SystemColors.Window
		Me.txtQtdeMeses.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtdeMeses.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtdeMeses.Location = New System.Drawing.Point(509, 11)
		Me.txtQtdeMeses.MaxLength = 0
		Me.txtQtdeMeses.Name = "txtQtdeMeses"
		Me.txtQtdeMeses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtdeMeses.Size = New System.Drawing.Size(85, 21)
		Me.txtQtdeMeses.TabIndex = 6
		Me.txtQtdeMeses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.dtpFinal.Location = New System.Drawing.Point(204, 11)
		Me.dtpFinal.Name = "dtpFinal"
		Me.dtpFinal.Size = New System.Drawing.Size(67, 21)
		Me.dtpFinal.TabIndex = 4
		Me.dtpInicial.Location = New System.Drawing.Point(79, 11)
		Me.dtpInicial.Name = "dtpInicial"
		Me.dtpInicial.Size = New System.Drawing.Size(67, 21)
		Me.dtpInicial.TabIndex = 2
		Me.mfgDados.Location = New System.Drawing.Point(5, 39)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(590, 113)
		Me.mfgDados.TabIndex = 7
		Me.lblQtde.AutoSize = True
		Me.lblQtde.BackColor = System.Drawing.SystemColors.Control
		Me.lblQtde.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblQtde.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblQtde.Location = New System.Drawing.Point(434, 15)
		Me.lblQtde.Name = "lblQtde"
		Me.lblQtde.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblQtde.Size = New System.Drawing.Size(39, 13)
		Me.lblQtde.TabIndex = 5
		Me.lblQtde.Text = "Divisor"
		Me.lblInicial.AutoSize = True
		Me.lblInicial.BackColor = System.Drawing.SystemColors.Control
		Me.lblInicial.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInicial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInicial.Location = New System.Drawing.Point(22, 15)
		Me.lblInicial.Name = "lblInicial"
		Me.lblInicial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInicial.Size = New System.Drawing.Size(60, 13)
		Me.lblInicial.TabIndex = 1
		Me.lblInicial.Text = "Data Inicial"
		Me.lblFinal.AutoSize = True
		Me.lblFinal.BackColor = System.Drawing.SystemColors.Control
		Me.lblFinal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFinal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFinal.Location = New System.Drawing.Point(154, 15)
		Me.lblFinal.Name = "lblFinal"
		Me.lblFinal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFinal.Size = New System.Drawing.Size(55, 13)
		Me.lblFinal.TabIndex = 3
		Me.lblFinal.Text = "Data Final"
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(459, 165)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
		Me.cmdProcessar.TabIndex = 8
		Me.cmdProcessar.Text = "Processar"
		Me.cmdProcessar.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(532, 165)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 9
		Me.cmdFechar.Text = "Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.ProgressBar.Location = New System.Drawing.Point(4, 177)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(412, 17)
		Me.ProgressBar.TabIndex = 10
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(4, 161)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(454, 17)
		Me.lblInfo.TabIndex = 12
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(415, 177)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 11
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(609, 202)
		Me.ControlBox = False
		Me.Controls.Add(fmeAux)
		Me.Controls.Add(cmdProcessar)
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(ProgressBar)
		Me.Controls.Add(lblInfo)
		Me.Controls.Add(lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 25)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRelMediaConsumo"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Relatório de Media de Consumos"
		Me.fmeAux.ResumeLayout(False)
		Me.fmeAux.PerformLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
