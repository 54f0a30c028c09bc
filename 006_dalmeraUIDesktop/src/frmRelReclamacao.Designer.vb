<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelReclamacao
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
   Public WithEvents chkEmDias As System.Windows.Forms.CheckBox
   Public WithEvents chkSomenteImprocedentes As System.Windows.Forms.CheckBox
   Public dialArqOpen As System.Windows.Forms.OpenFileDialog
   Public WithEvents cmdExporta As System.Windows.Forms.Button
   Public WithEvents cmdFechar As System.Windows.Forms.Button
   Public WithEvents cmdImprimir As System.Windows.Forms.Button
   Public WithEvents cmdProcessar As System.Windows.Forms.Button
   Public WithEvents mfgReclamacao As AxMSFlexGridLib.AxMSFlexGrid
   Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
   Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
   Public WithEvents txtNumCons As System.Windows.Forms.TextBox
   Public WithEvents txtArquivo As System.Windows.Forms.TextBox
   Public WithEvents cmdArquivo As System.Windows.Forms.Button
   Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
   Public WithEvents _lblAux_1 As System.Windows.Forms.Label
   Public WithEvents _lblAux_0 As System.Windows.Forms.Label
   Public WithEvents fmeAux As System.Windows.Forms.GroupBox
   Public WithEvents _lblAux_2 As System.Windows.Forms.Label
   Public WithEvents lblInfo As System.Windows.Forms.Label
   Public WithEvents lblPerc As System.Windows.Forms.Label
   Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelReclamacao))
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.chkEmDias = New System.Windows.Forms.CheckBox
      Me.chkSomenteImprocedentes = New System.Windows.Forms.CheckBox
      Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
      Me.cmdExporta = New System.Windows.Forms.Button
      Me.cmdFechar = New System.Windows.Forms.Button
      Me.cmdImprimir = New System.Windows.Forms.Button
      Me.cmdProcessar = New System.Windows.Forms.Button
      Me.mfgReclamacao = New AxMSFlexGridLib.AxMSFlexGrid
      Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
      Me.ProgressBar = New System.Windows.Forms.ProgressBar
      Me.fmeAux = New System.Windows.Forms.GroupBox
      Me.txtNumCons = New System.Windows.Forms.TextBox
      Me.txtArquivo = New System.Windows.Forms.TextBox
      Me.cmdArquivo = New System.Windows.Forms.Button
      Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
      Me._lblAux_1 = New System.Windows.Forms.Label
      Me._lblAux_0 = New System.Windows.Forms.Label
      Me._lblAux_2 = New System.Windows.Forms.Label
      Me.lblInfo = New System.Windows.Forms.Label
      Me.lblPerc = New System.Windows.Forms.Label
      Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
      CType(Me.mfgReclamacao, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.fmeAux.SuspendLayout()
      CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'chkEmDias
      '
      Me.chkEmDias.BackColor = System.Drawing.SystemColors.Control
      Me.chkEmDias.Checked = True
      Me.chkEmDias.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkEmDias.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkEmDias.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkEmDias.Location = New System.Drawing.Point(308, 25)
      Me.chkEmDias.Name = "chkEmDias"
      Me.chkEmDias.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkEmDias.Size = New System.Drawing.Size(225, 23)
      Me.chkEmDias.TabIndex = 18
      Me.chkEmDias.Text = "Em Dias"
      Me.chkEmDias.UseVisualStyleBackColor = False
      '
      'chkSomenteImprocedentes
      '
      Me.chkSomenteImprocedentes.BackColor = System.Drawing.SystemColors.Control
      Me.chkSomenteImprocedentes.Checked = True
      Me.chkSomenteImprocedentes.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkSomenteImprocedentes.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkSomenteImprocedentes.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkSomenteImprocedentes.Location = New System.Drawing.Point(308, 6)
      Me.chkSomenteImprocedentes.Name = "chkSomenteImprocedentes"
      Me.chkSomenteImprocedentes.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkSomenteImprocedentes.Size = New System.Drawing.Size(275, 16)
      Me.chkSomenteImprocedentes.TabIndex = 17
      Me.chkSomenteImprocedentes.Text = "Prazo Médio Procedentes e Improcedentes"
      Me.chkSomenteImprocedentes.UseVisualStyleBackColor = False
      '
      'cmdExporta
      '
      Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
      Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
      Me.cmdExporta.Location = New System.Drawing.Point(147, 0)
      Me.cmdExporta.Name = "cmdExporta"
      Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
      Me.cmdExporta.TabIndex = 2
      Me.cmdExporta.Text = "&Exporta CSV"
      Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      Me.cmdExporta.UseVisualStyleBackColor = False
      '
      'cmdFechar
      '
      Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
      Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
      Me.cmdFechar.Location = New System.Drawing.Point(220, 0)
      Me.cmdFechar.Name = "cmdFechar"
      Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
      Me.cmdFechar.TabIndex = 3
      Me.cmdFechar.Text = "&Fechar"
      Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      Me.cmdFechar.UseVisualStyleBackColor = False
      '
      'cmdImprimir
      '
      Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
      Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
      Me.cmdImprimir.Location = New System.Drawing.Point(74, 0)
      Me.cmdImprimir.Name = "cmdImprimir"
      Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
      Me.cmdImprimir.TabIndex = 1
      Me.cmdImprimir.Text = "Im&primir"
      Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      Me.cmdImprimir.UseVisualStyleBackColor = False
      '
      'cmdProcessar
      '
      Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
      Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
      Me.cmdProcessar.Location = New System.Drawing.Point(1, 0)
      Me.cmdProcessar.Name = "cmdProcessar"
      Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
      Me.cmdProcessar.TabIndex = 0
      Me.cmdProcessar.Text = "P&rocessar"
      Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      Me.cmdProcessar.UseVisualStyleBackColor = False
      '
      'mfgReclamacao
      '
      Me.mfgReclamacao.Location = New System.Drawing.Point(916, 3)
      Me.mfgReclamacao.Name = "mfgReclamacao"
      Me.mfgReclamacao.OcxState = CType(resources.GetObject("mfgReclamacao.OcxState"), System.Windows.Forms.AxHost.State)
      Me.mfgReclamacao.Size = New System.Drawing.Size(43, 33)
      Me.mfgReclamacao.TabIndex = 16
      Me.mfgReclamacao.Visible = False
      '
      'mfgDados
      '
      Me.mfgDados.Location = New System.Drawing.Point(2, 130)
      Me.mfgDados.Name = "mfgDados"
      Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
      Me.mfgDados.Size = New System.Drawing.Size(962, 322)
      Me.mfgDados.TabIndex = 11
      '
      'ProgressBar
      '
      Me.ProgressBar.Location = New System.Drawing.Point(2, 500)
      Me.ProgressBar.Name = "ProgressBar"
      Me.ProgressBar.Size = New System.Drawing.Size(922, 17)
      Me.ProgressBar.TabIndex = 14
      '
      'fmeAux
      '
      Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
      Me.fmeAux.Controls.Add(Me.txtNumCons)
      Me.fmeAux.Controls.Add(Me.txtArquivo)
      Me.fmeAux.Controls.Add(Me.cmdArquivo)
      Me.fmeAux.Controls.Add(Me.dtpMesAno)
      Me.fmeAux.Controls.Add(Me._lblAux_1)
      Me.fmeAux.Controls.Add(Me._lblAux_0)
      Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
      Me.fmeAux.Location = New System.Drawing.Point(2, 54)
      Me.fmeAux.Name = "fmeAux"
      Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
      Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.fmeAux.Size = New System.Drawing.Size(962, 74)
      Me.fmeAux.TabIndex = 4
      Me.fmeAux.TabStop = False
      '
      'txtNumCons
      '
      Me.txtNumCons.AcceptsReturn = True
      Me.txtNumCons.BackColor = System.Drawing.SystemColors.Control
      Me.txtNumCons.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.txtNumCons.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtNumCons.Location = New System.Drawing.Point(890, 14)
      Me.txtNumCons.MaxLength = 0
      Me.txtNumCons.Name = "txtNumCons"
      Me.txtNumCons.ReadOnly = True
      Me.txtNumCons.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtNumCons.Size = New System.Drawing.Size(65, 21)
      Me.txtNumCons.TabIndex = 8
      Me.txtNumCons.TabStop = False
      Me.txtNumCons.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtArquivo
      '
      Me.txtArquivo.AcceptsReturn = True
      Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
      Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtArquivo.Location = New System.Drawing.Point(33, 38)
      Me.txtArquivo.MaxLength = 0
      Me.txtArquivo.Name = "txtArquivo"
      Me.txtArquivo.ReadOnly = True
      Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtArquivo.Size = New System.Drawing.Size(923, 21)
      Me.txtArquivo.TabIndex = 10
      Me.txtArquivo.TabStop = False
      '
      'cmdArquivo
      '
      Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
      Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
      Me.cmdArquivo.Location = New System.Drawing.Point(4, 36)
      Me.cmdArquivo.Name = "cmdArquivo"
      Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
      Me.cmdArquivo.TabIndex = 9
      Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
      Me.cmdArquivo.UseVisualStyleBackColor = False
      '
      'dtpMesAno
      '
      Me.dtpMesAno.Location = New System.Drawing.Point(51, 14)
      Me.dtpMesAno.Name = "dtpMesAno"
      Me.dtpMesAno.Size = New System.Drawing.Size(162, 21)
      Me.dtpMesAno.TabIndex = 6
      '
      '_lblAux_1
      '
      Me._lblAux_1.AutoSize = True
      Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
      Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
      Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
      Me._lblAux_1.Location = New System.Drawing.Point(683, 18)
      Me._lblAux_1.Name = "_lblAux_1"
      Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._lblAux_1.Size = New System.Drawing.Size(212, 13)
      Me._lblAux_1.TabIndex = 7
      Me._lblAux_1.Text = "Número de Unidade Consumidoras do Mês:"
      '
      '_lblAux_0
      '
      Me._lblAux_0.AutoSize = True
      Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
      Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
      Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
      Me._lblAux_0.Location = New System.Drawing.Point(7, 18)
      Me._lblAux_0.Name = "_lblAux_0"
      Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._lblAux_0.Size = New System.Drawing.Size(47, 13)
      Me._lblAux_0.TabIndex = 5
      Me._lblAux_0.Text = "Período:"
      '
      '_lblAux_2
      '
      Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
      Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
      Me._lblAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
      Me._lblAux_2.Location = New System.Drawing.Point(2, 455)
      Me._lblAux_2.Name = "_lblAux_2"
      Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._lblAux_2.Size = New System.Drawing.Size(962, 29)
      Me._lblAux_2.TabIndex = 12
      Me._lblAux_2.Text = resources.GetString("_lblAux_2.Text")
      '
      'lblInfo
      '
      Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
      Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
      Me.lblInfo.Location = New System.Drawing.Point(2, 484)
      Me.lblInfo.Name = "lblInfo"
      Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblInfo.Size = New System.Drawing.Size(962, 17)
      Me.lblInfo.TabIndex = 13
      '
      'lblPerc
      '
      Me.lblPerc.BackColor = System.Drawing.Color.Transparent
      Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
      Me.lblPerc.Location = New System.Drawing.Point(923, 500)
      Me.lblPerc.Name = "lblPerc"
      Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblPerc.Size = New System.Drawing.Size(41, 17)
      Me.lblPerc.TabIndex = 15
      Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'frmRelReclamacao
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.SystemColors.Control
      Me.ClientSize = New System.Drawing.Size(969, 521)
      Me.ControlBox = False
      Me.Controls.Add(Me.chkEmDias)
      Me.Controls.Add(Me.chkSomenteImprocedentes)
      Me.Controls.Add(Me.cmdExporta)
      Me.Controls.Add(Me.cmdFechar)
      Me.Controls.Add(Me.cmdImprimir)
      Me.Controls.Add(Me.cmdProcessar)
      Me.Controls.Add(Me.mfgReclamacao)
      Me.Controls.Add(Me.mfgDados)
      Me.Controls.Add(Me.ProgressBar)
      Me.Controls.Add(Me.fmeAux)
      Me.Controls.Add(Me._lblAux_2)
      Me.Controls.Add(Me.lblInfo)
      Me.Controls.Add(Me.lblPerc)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.KeyPreview = True
      Me.Location = New System.Drawing.Point(3, 25)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmRelReclamacao"
      Me.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Relatório de Reclamação"
      CType(Me.mfgReclamacao, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
      Me.fmeAux.ResumeLayout(False)
      Me.fmeAux.PerformLayout()
      CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub
#End Region
End Class
