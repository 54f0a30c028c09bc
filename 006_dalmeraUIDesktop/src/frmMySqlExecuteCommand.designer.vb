<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMySqlExecuteCommand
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
	Public WithEvents cmdCarregaTabelas As System.Windows.Forms.Button
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents cmdExecutar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents imlAuxiliar As System.Windows.Forms.ImageList
	Public WithEvents tevTabelas As System.Windows.Forms.TreeView
	Public WithEvents txtComando As System.Windows.Forms.TextBox
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents lblLog As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMySqlExecuteCommand))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCarregaTabelas = New System.Windows.Forms.Button()
        Me.cmdExporta = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cmdExecutar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.imlAuxiliar = New System.Windows.Forms.ImageList(Me.components)
        Me.tevTabelas = New System.Windows.Forms.TreeView()
        Me.txtComando = New System.Windows.Forms.TextBox()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.lblLog = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lvwDados = New System.Windows.Forms.ListView()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCarregaTabelas
        '
        Me.cmdCarregaTabelas.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCarregaTabelas.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCarregaTabelas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCarregaTabelas.Location = New System.Drawing.Point(5, 251)
        Me.cmdCarregaTabelas.Name = "cmdCarregaTabelas"
        Me.cmdCarregaTabelas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCarregaTabelas.Size = New System.Drawing.Size(73, 25)
        Me.cmdCarregaTabelas.TabIndex = 2
        Me.cmdCarregaTabelas.TabStop = False
        Me.cmdCarregaTabelas.Text = "&Tabelas"
        Me.cmdCarregaTabelas.UseVisualStyleBackColor = False
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Location = New System.Drawing.Point(242, 251)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(76, 25)
        Me.cmdExporta.TabIndex = 5
        Me.cmdExporta.TabStop = False
        Me.cmdExporta.Text = "&Exporta CSV"
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(378, 254)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(597, 21)
        Me.txtArquivo.TabIndex = 8
        Me.txtArquivo.TabStop = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(981, 251)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 7
        Me.cmdArquivo.TabStop = False
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'cmdExecutar
        '
        Me.cmdExecutar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExecutar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExecutar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExecutar.Location = New System.Drawing.Point(84, 251)
        Me.cmdExecutar.Name = "cmdExecutar"
        Me.cmdExecutar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExecutar.Size = New System.Drawing.Size(73, 25)
        Me.cmdExecutar.TabIndex = 3
        Me.cmdExecutar.Text = "E&xecutar"
        Me.cmdExecutar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(163, 251)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 4
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'imlAuxiliar
        '
        Me.imlAuxiliar.ImageStream = CType(resources.GetObject("imlAuxiliar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlAuxiliar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imlAuxiliar.Images.SetKeyName(0, "fechado")
        Me.imlAuxiliar.Images.SetKeyName(1, "aberto")
        Me.imlAuxiliar.Images.SetKeyName(2, "ponto")
        '
        'tevTabelas
        '
        Me.tevTabelas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tevTabelas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tevTabelas.HideSelection = False
        Me.tevTabelas.ImageIndex = 0
        Me.tevTabelas.ImageList = Me.imlAuxiliar
        Me.tevTabelas.Indent = 36
        Me.tevTabelas.Location = New System.Drawing.Point(5, 3)
        Me.tevTabelas.Name = "tevTabelas"
        Me.tevTabelas.SelectedImageIndex = 0
        Me.tevTabelas.Size = New System.Drawing.Size(235, 243)
        Me.tevTabelas.TabIndex = 0
        Me.tevTabelas.TabStop = False
        '
        'txtComando
        '
        Me.txtComando.AcceptsReturn = True
        Me.txtComando.BackColor = System.Drawing.SystemColors.Window
        Me.txtComando.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComando.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComando.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComando.Location = New System.Drawing.Point(243, 3)
        Me.txtComando.MaxLength = 0
        Me.txtComando.Multiline = True
        Me.txtComando.Name = "txtComando"
        Me.txtComando.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComando.Size = New System.Drawing.Size(766, 243)
        Me.txtComando.TabIndex = 1
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(5, 485)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(965, 17)
        Me.ProgressBar.TabIndex = 12
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(5, 469)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(1005, 17)
        Me.lblInfo.TabIndex = 11
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(969, 485)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(41, 17)
        Me.lblPerc.TabIndex = 13
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(324, 257)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_1.TabIndex = 6
        Me._lblAux_1.Text = "Arquivo:"
        '
        'lblLog
        '
        Me.lblLog.BackColor = System.Drawing.SystemColors.Control
        Me.lblLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.Location = New System.Drawing.Point(5, 446)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLog.Size = New System.Drawing.Size(1005, 23)
        Me.lblLog.TabIndex = 10
        '
        'lvwDados
        '
        Me.lvwDados.BackColor = System.Drawing.SystemColors.Window
        Me.lvwDados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwDados.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwDados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwDados.FullRowSelect = True
        Me.lvwDados.GridLines = True
        Me.lvwDados.HideSelection = False
        Me.lvwDados.Location = New System.Drawing.Point(5, 288)
        Me.lvwDados.Name = "lvwDados"
        Me.lvwDados.Size = New System.Drawing.Size(1005, 144)
        Me.lvwDados.TabIndex = 25
        Me.lvwDados.UseCompatibleStateImageBehavior = False
        Me.lvwDados.View = System.Windows.Forms.View.Details
        '
        'frmMySqlExecuteCommand
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1012, 505)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvwDados)
        Me.Controls.Add(Me.cmdCarregaTabelas)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.cmdExecutar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.tevTabelas)
        Me.Controls.Add(Me.txtComando)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me.lblLog)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1018, 530)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1018, 530)
        Me.Name = "frmMySqlExecuteCommand"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Executa comandos SQL"
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents lvwDados As System.Windows.Forms.ListView
#End Region
End Class
