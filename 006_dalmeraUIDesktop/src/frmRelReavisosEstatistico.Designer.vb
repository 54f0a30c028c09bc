<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelReavisosEstatistico
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form
	
	'Esse formulário substitui o Dispose para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents mfgUnidades As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
    Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents chkDesativados As System.Windows.Forms.CheckBox
    Public WithEvents chkCortados As System.Windows.Forms.CheckBox
    Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
    Public WithEvents chkLigados As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents dtpBase As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelReavisosEstatistico))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.mfgUnidades = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.chkGrupoA = New System.Windows.Forms.CheckBox()
        Me.chkGrupoB = New System.Windows.Forms.CheckBox()
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox()
        Me.chkDesativados = New System.Windows.Forms.CheckBox()
        Me.chkCortados = New System.Windows.Forms.CheckBox()
        Me.chkDesligados = New System.Windows.Forms.CheckBox()
        Me.chkLigados = New System.Windows.Forms.CheckBox()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.dtpBase = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgUnidades, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_4.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(3, 156)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(1061, 98)
        Me.mfgDados.TabIndex = 19
        '
        'mfgUnidades
        '
        Me.mfgUnidades.Location = New System.Drawing.Point(3, 271)
        Me.mfgUnidades.Name = "mfgUnidades"
        Me.mfgUnidades.OcxState = CType(resources.GetObject("mfgUnidades.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgUnidades.Size = New System.Drawing.Size(716, 90)
        Me.mfgUnidades.TabIndex = 20
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.chkGrupoA)
        Me._fmeAux_1.Controls.Add(Me.chkGrupoB)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(102, 40)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(139, 56)
        Me._fmeAux_1.TabIndex = 8
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Grupos"
        '
        'chkGrupoA
        '
        Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoA.Checked = True
        Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoA.Location = New System.Drawing.Point(5, 26)
        Me.chkGrupoA.Name = "chkGrupoA"
        Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoA.Size = New System.Drawing.Size(65, 17)
        Me.chkGrupoA.TabIndex = 9
        Me.chkGrupoA.Text = "Grupo A"
        Me.chkGrupoA.UseVisualStyleBackColor = False
        '
        'chkGrupoB
        '
        Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoB.Checked = True
        Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoB.Location = New System.Drawing.Point(70, 26)
        Me.chkGrupoB.Name = "chkGrupoB"
        Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoB.Size = New System.Drawing.Size(65, 18)
        Me.chkGrupoB.TabIndex = 10
        Me.chkGrupoB.Text = "Grupo B"
        Me.chkGrupoB.UseVisualStyleBackColor = False
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me.chkDesativados)
        Me._fmeAux_4.Controls.Add(Me.chkCortados)
        Me._fmeAux_4.Controls.Add(Me.chkDesligados)
        Me._fmeAux_4.Controls.Add(Me.chkLigados)
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(3, -1)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(97, 97)
        Me._fmeAux_4.TabIndex = 0
        Me._fmeAux_4.TabStop = False
        Me._fmeAux_4.Text = "Situação U.C."
        '
        'chkDesativados
        '
        Me.chkDesativados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesativados.Checked = True
        Me.chkDesativados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDesativados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesativados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesativados.Location = New System.Drawing.Point(6, 76)
        Me.chkDesativados.Name = "chkDesativados"
        Me.chkDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesativados.Size = New System.Drawing.Size(80, 17)
        Me.chkDesativados.TabIndex = 4
        Me.chkDesativados.Text = "Desativados"
        Me.chkDesativados.UseVisualStyleBackColor = False
        '
        'chkCortados
        '
        Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
        Me.chkCortados.Checked = True
        Me.chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCortados.Location = New System.Drawing.Point(6, 57)
        Me.chkCortados.Name = "chkCortados"
        Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCortados.Size = New System.Drawing.Size(80, 18)
        Me.chkCortados.TabIndex = 3
        Me.chkCortados.Text = "Cortados"
        Me.chkCortados.UseVisualStyleBackColor = False
        '
        'chkDesligados
        '
        Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesligados.Checked = True
        Me.chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesligados.Location = New System.Drawing.Point(6, 37)
        Me.chkDesligados.Name = "chkDesligados"
        Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesligados.Size = New System.Drawing.Size(80, 17)
        Me.chkDesligados.TabIndex = 2
        Me.chkDesligados.Text = "Desligados"
        Me.chkDesligados.UseVisualStyleBackColor = False
        '
        'chkLigados
        '
        Me.chkLigados.BackColor = System.Drawing.SystemColors.Control
        Me.chkLigados.Checked = True
        Me.chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLigados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLigados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLigados.Location = New System.Drawing.Point(6, 18)
        Me.chkLigados.Name = "chkLigados"
        Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLigados.Size = New System.Drawing.Size(80, 18)
        Me.chkLigados.TabIndex = 1
        Me.chkLigados.Text = "Ligados"
        Me.chkLigados.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(316, 41)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 15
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
        Me.cmdImprimir.Location = New System.Drawing.Point(243, 41)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 14
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.dtpMesAno)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(102, -1)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(139, 40)
        Me._fmeAux_0.TabIndex = 5
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Referência:"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Location = New System.Drawing.Point(61, 14)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(65, 21)
        Me.dtpMesAno.TabIndex = 7
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(7, 18)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_2.TabIndex = 6
        Me._lblAux_2.Text = "Mês/Ano:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(3, 116)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(344, 17)
        Me.ProgressBar.TabIndex = 17
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.dtpBase)
        Me._fmeAux_2.Controls.Add(Me._lblAux_1)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(243, -1)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(146, 40)
        Me._fmeAux_2.TabIndex = 11
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Período"
        '
        'dtpBase
        '
        Me.dtpBase.Location = New System.Drawing.Point(50, 11)
        Me.dtpBase.Name = "dtpBase"
        Me.dtpBase.Size = New System.Drawing.Size(89, 21)
        Me.dtpBase.TabIndex = 13
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(16, 16)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_1.TabIndex = 12
        Me._lblAux_1.Text = "Base:"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(3, 100)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(386, 17)
        Me.lblInfo.TabIndex = 16
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(346, 116)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 18
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelReavisosEstatistico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(391, 135)
        Me.ControlBox = False
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me.mfgUnidades)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_4)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelReavisosEstatistico"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listagem estátistica de reavisos"
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgUnidades, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_4.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
