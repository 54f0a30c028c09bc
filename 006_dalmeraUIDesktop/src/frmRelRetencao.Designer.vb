<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelRetencao
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdEmitir As System.Windows.Forms.Button
    Public WithEvents opbFaturado As System.Windows.Forms.RadioButton
    Public WithEvents opbArrecadado As System.Windows.Forms.RadioButton
    Public WithEvents opbAberto As System.Windows.Forms.RadioButton
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.dtpInicial = New System.Windows.Forms.DateTimePicker()
        Me.dtpFinal = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdEmitir = New System.Windows.Forms.Button()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.opbFaturado = New System.Windows.Forms.RadioButton()
        Me.opbArrecadado = New System.Windows.Forms.RadioButton()
        Me.opbAberto = New System.Windows.Forms.RadioButton()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.dtpInicial)
        Me._fmeAux_0.Controls.Add(Me.dtpFinal)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(5, 5)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(136, 83)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Período"
        '
        'dtpInicial
        '
        Me.dtpInicial.Location = New System.Drawing.Point(39, 17)
        Me.dtpInicial.Name = "dtpInicial"
        Me.dtpInicial.Size = New System.Drawing.Size(89, 21)
        Me.dtpInicial.TabIndex = 2
        '
        'dtpFinal
        '
        Me.dtpFinal.Location = New System.Drawing.Point(39, 49)
        Me.dtpFinal.Name = "dtpFinal"
        Me.dtpFinal.Size = New System.Drawing.Size(89, 21)
        Me.dtpFinal.TabIndex = 4
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(7, 49)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(33, 13)
        Me._lblAux_2.TabIndex = 3
        Me._lblAux_2.Text = "Final:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(7, 22)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_1.TabIndex = 1
        Me._lblAux_1.Text = "Inicial:"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(292, 52)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 10
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdEmitir
        '
        Me.cmdEmitir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEmitir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmitir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEmitir.Location = New System.Drawing.Point(292, 22)
        Me.cmdEmitir.Name = "cmdEmitir"
        Me.cmdEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmitir.Size = New System.Drawing.Size(73, 25)
        Me.cmdEmitir.TabIndex = 9
        Me.cmdEmitir.Text = "&Emitir"
        Me.cmdEmitir.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.opbFaturado)
        Me._fmeAux_1.Controls.Add(Me.opbArrecadado)
        Me._fmeAux_1.Controls.Add(Me.opbAberto)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(145, 5)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(136, 83)
        Me._fmeAux_1.TabIndex = 5
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Tipo"
        '
        'opbFaturado
        '
        Me.opbFaturado.BackColor = System.Drawing.SystemColors.Control
        Me.opbFaturado.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFaturado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFaturado.Location = New System.Drawing.Point(25, 14)
        Me.opbFaturado.Name = "opbFaturado"
        Me.opbFaturado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFaturado.Size = New System.Drawing.Size(83, 16)
        Me.opbFaturado.TabIndex = 6
        Me.opbFaturado.TabStop = True
        Me.opbFaturado.Text = "Faturado"
        Me.opbFaturado.UseVisualStyleBackColor = False
        '
        'opbArrecadado
        '
        Me.opbArrecadado.BackColor = System.Drawing.SystemColors.Control
        Me.opbArrecadado.Checked = True
        Me.opbArrecadado.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbArrecadado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbArrecadado.Location = New System.Drawing.Point(25, 38)
        Me.opbArrecadado.Name = "opbArrecadado"
        Me.opbArrecadado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbArrecadado.Size = New System.Drawing.Size(83, 16)
        Me.opbArrecadado.TabIndex = 7
        Me.opbArrecadado.TabStop = True
        Me.opbArrecadado.Text = "Arrecadado"
        Me.opbArrecadado.UseVisualStyleBackColor = False
        '
        'opbAberto
        '
        Me.opbAberto.BackColor = System.Drawing.SystemColors.Control
        Me.opbAberto.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbAberto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbAberto.Location = New System.Drawing.Point(25, 62)
        Me.opbAberto.Name = "opbAberto"
        Me.opbAberto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbAberto.Size = New System.Drawing.Size(83, 16)
        Me.opbAberto.TabIndex = 8
        Me.opbAberto.TabStop = True
        Me.opbAberto.Text = "Em Aberto"
        Me.opbAberto.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(5, 108)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(318, 17)
        Me.ProgressBar.TabIndex = 12
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(5, 92)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(360, 17)
        Me.lblInfo.TabIndex = 11
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(322, 108)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 13
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelRetencao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(372, 133)
        Me.ControlBox = False
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdEmitir)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelRetencao"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório das retenções de tributos federais"
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
