<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmLocalizaCnae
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
		Public WithEvents txtLocalizaCodigoSubClasse As System.Windows.Forms.TextBox
		Public WithEvents txtLocalizaCodigoClasse As System.Windows.Forms.TextBox
		Public WithEvents txtLocalizaCodigoGrupo As System.Windows.Forms.TextBox
		Public WithEvents txtLocalizaCodigoDivisao As System.Windows.Forms.TextBox
		Public WithEvents lblAux As System.Windows.Forms.Label
		Public WithEvents fmeAux As System.Windows.Forms.GroupBox
		Public WithEvents cmdLocalizar As System.Windows.Forms.Button
		Public WithEvents cmdFechar As System.Windows.Forms.Button
		Public WithEvents txtIdCnae As System.Windows.Forms.TextBox
		Public WithEvents imlAuxiliar As System.Windows.Forms.ImageList
		Public WithEvents tevCnae As System.Windows.Forms.TreeView
		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.
		'Do not modify it using the code editor.
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.components = New System.ComponentModel.Container
			Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocalizaCnae))
			Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
			Me.fmeAux = New System.Windows.Forms.GroupBox
			Me.txtLocalizaCodigoSubClasse = New System.Windows.Forms.TextBox
			Me.txtLocalizaCodigoClasse = New System.Windows.Forms.TextBox
			Me.txtLocalizaCodigoGrupo = New System.Windows.Forms.TextBox
			Me.txtLocalizaCodigoDivisao = New System.Windows.Forms.TextBox
			Me.lblAux = New System.Windows.Forms.Label
			Me.cmdLocalizar = New System.Windows.Forms.Button
			Me.cmdFechar = New System.Windows.Forms.Button
			Me.txtIdCnae = New System.Windows.Forms.TextBox
			Me.imlAuxiliar = New System.Windows.Forms.ImageList(components)
			Me.tevCnae = New System.Windows.Forms.TreeView
			Me.fmeAux.SuspendLayout()
			Me.SuspendLayout()
			Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
			Me.fmeAux.Controls.Add(txtLocalizaCodigoSubClasse)
			Me.fmeAux.Controls.Add(txtLocalizaCodigoClasse)
			Me.fmeAux.Controls.Add(txtLocalizaCodigoGrupo)
			Me.fmeAux.Controls.Add(txtLocalizaCodigoDivisao)
			Me.fmeAux.Controls.Add(lblAux)
			Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
			Me.fmeAux.Location = New System.Drawing.Point(2, 6)
			Me.fmeAux.Name = "fmeAux"
			Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
			Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.fmeAux.Size = New System.Drawing.Size(198, 42)
			Me.fmeAux.TabIndex = 0
			Me.fmeAux.TabStop = False
			Me.fmeAux.Text = "Código C.N.A.E."
			Me.txtLocalizaCodigoSubClasse.AcceptsReturn = True
			Me.txtLocalizaCodigoSubClasse.BackColor = System.Drawing.SystemColors.Window
			Me.txtLocalizaCodigoSubClasse.Cursor = System.Windows.Forms.Cursors.IBeam
			Me.txtLocalizaCodigoSubClasse.ForeColor = System.Drawing.SystemColors.WindowText
			Me.txtLocalizaCodigoSubClasse.Location = New System.Drawing.Point(156, 16)
			Me.txtLocalizaCodigoSubClasse.MaxLength = 2
			Me.txtLocalizaCodigoSubClasse.Name = "txtLocalizaCodigoSubClasse"
			Me.txtLocalizaCodigoSubClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.txtLocalizaCodigoSubClasse.Size = New System.Drawing.Size(34, 21)
			Me.txtLocalizaCodigoSubClasse.TabIndex = 4
			Me.txtLocalizaCodigoSubClasse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
			Me.txtLocalizaCodigoClasse.AcceptsReturn = True
			Me.txtLocalizaCodigoClasse.BackColor = System.Drawing.SystemColors.Window
			Me.txtLocalizaCodigoClasse.Cursor = System.Windows.Forms.Cursors.IBeam
			Me.txtLocalizaCodigoClasse.ForeColor = System.Drawing.SystemColors.WindowText
			Me.txtLocalizaCodigoClasse.Location = New System.Drawing.Point(108, 16)
			Me.txtLocalizaCodigoClasse.MaxLength = 2
			Me.txtLocalizaCodigoClasse.Name = "txtLocalizaCodigoClasse"
			Me.txtLocalizaCodigoClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.txtLocalizaCodigoClasse.Size = New System.Drawing.Size(34, 21)
			Me.txtLocalizaCodigoClasse.TabIndex = 3
			Me.txtLocalizaCodigoClasse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
			Me.txtLocalizaCodigoGrupo.AcceptsReturn = True
			Me.txtLocalizaCodigoGrupo.BackColor = System.Drawing.SystemColors.Window
			Me.txtLocalizaCodigoGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
			Me.txtLocalizaCodigoGrupo.ForeColor = System.Drawing.SystemColors.WindowText
			Me.txtLocalizaCodigoGrupo.Location = New System.Drawing.Point(56, 16)
			Me.txtLocalizaCodigoGrupo.MaxLength = 1
			Me.txtLocalizaCodigoGrupo.Name = "txtLocalizaCodigoGrupo"
			Me.txtLocalizaCodigoGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.txtLocalizaCodigoGrupo.Size = New System.Drawing.Size(34, 21)
			Me.txtLocalizaCodigoGrupo.TabIndex = 2
			Me.txtLocalizaCodigoGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
			Me.txtLocalizaCodigoDivisao.AcceptsReturn = True
			Me.txtLocalizaCodigoDivisao.BackColor = System.Drawing.SystemColors.Window
			Me.txtLocalizaCodigoDivisao.Cursor = System.Windows.Forms.Cursors.IBeam
			Me.txtLocalizaCodigoDivisao.ForeColor = System.Drawing.SystemColors.WindowText
			Me.txtLocalizaCodigoDivisao.Location = New System.Drawing.Point(6, 16)
			Me.txtLocalizaCodigoDivisao.MaxLength = 2
			Me.txtLocalizaCodigoDivisao.Name = "txtLocalizaCodigoDivisao"
			Me.txtLocalizaCodigoDivisao.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.txtLocalizaCodigoDivisao.Size = New System.Drawing.Size(34, 21)
			Me.txtLocalizaCodigoDivisao.TabIndex = 1
			Me.txtLocalizaCodigoDivisao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
			Me.lblAux.AutoSize = True
			Me.lblAux.BackColor = System.Drawing.SystemColors.Control
			Me.lblAux.Cursor = System.Windows.Forms.Cursors.Default
			Me.lblAux.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
			Me.lblAux.ForeColor = System.Drawing.SystemColors.ControlText
			Me.lblAux.Location = New System.Drawing.Point(47, 20)
			Me.lblAux.Name = "lblAux"
			Me.lblAux.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.lblAux.Size = New System.Drawing.Size(110, 13)
			Me.lblAux.TabIndex = 9
			Me.lblAux.Text = ".               -               -"
			Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
			Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
			Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
			Me.cmdLocalizar.Location = New System.Drawing.Point(210, 18)
			Me.cmdLocalizar.Name = "cmdLocalizar"
			Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
			Me.cmdLocalizar.TabIndex = 5
			Me.cmdLocalizar.Text = "&Localizar"
			Me.cmdLocalizar.UseVisualStyleBackColor = False
			Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
			Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
			Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
			Me.cmdFechar.Location = New System.Drawing.Point(283, 18)
			Me.cmdFechar.Name = "cmdFechar"
			Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.cmdFechar.Size = New System.Drawing.Size(67, 25)
			Me.cmdFechar.TabIndex = 7
			Me.cmdFechar.Text = "&Cancelar"
			Me.cmdFechar.UseVisualStyleBackColor = False
			Me.txtIdCnae.AcceptsReturn = True
			Me.txtIdCnae.BackColor = System.Drawing.SystemColors.Window
			Me.txtIdCnae.Cursor = System.Windows.Forms.Cursors.IBeam
			Me.txtIdCnae.Enabled = False
			Me.txtIdCnae.ForeColor = System.Drawing.SystemColors.WindowText
			Me.txtIdCnae.Location = New System.Drawing.Point(961, 1)
			Me.txtIdCnae.MaxLength = 0
			Me.txtIdCnae.Multiline = True
			Me.txtIdCnae.Name = "txtIdCnae"
			Me.txtIdCnae.ReadOnly = True
			Me.txtIdCnae.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.txtIdCnae.Size = New System.Drawing.Size(38, 38)
			Me.txtIdCnae.TabIndex = 8
			Me.txtIdCnae.TabStop = False
			Me.imlAuxiliar.ImageStream = CType(resources.GetObject("imlAuxiliar.ImageStream"), System.Windows.Forms.ImageListStreamer)
			Me.imlAuxiliar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
			Me.imlAuxiliar.Images.SetKeyName(0, "fechado")
			Me.imlAuxiliar.Images.SetKeyName(1, "aberto")
			Me.imlAuxiliar.Images.SetKeyName(2, "semiaberto")
			Me.imlAuxiliar.Images.SetKeyName(3, "ponto")
			Me.tevCnae.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.tevCnae.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
			Me.tevCnae.HideSelection = False
			Me.tevCnae.ImageIndex = 0
			Me.tevCnae.ImageList = Me.imlAuxiliar
			Me.tevCnae.Indent = 36
			Me.tevCnae.Location = New System.Drawing.Point(2, 58)
			Me.tevCnae.Name = "tevCnae"
			Me.tevCnae.SelectedImageIndex = 0
			Me.tevCnae.Size = New System.Drawing.Size(1000, 532)
			Me.tevCnae.TabIndex = 6
			Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.BackColor = System.Drawing.SystemColors.Control
			Me.ClientSize = New System.Drawing.Size(1005, 594)
			Me.ControlBox = False
			Me.Controls.Add(fmeAux)
			Me.Controls.Add(cmdLocalizar)
			Me.Controls.Add(cmdFechar)
			Me.Controls.Add(txtIdCnae)
			Me.Controls.Add(tevCnae)
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
			Me.KeyPreview = True
			Me.Location = New System.Drawing.Point(3, 22)
			Me.MaximizeBox = False
			Me.MaximumSize = New System.Drawing.Size(1021, 633)
			Me.MinimizeBox = False
			Me.MinimumSize = New System.Drawing.Size(1021, 633)
			Me.Name = "frmLocalizaCnae"
			Me.RightToLeft = System.Windows.Forms.RightToLeft.No
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
			Me.Text = "Localiza Cnae"
			Me.fmeAux.ResumeLayout(False)
			Me.fmeAux.PerformLayout()
			Me.ResumeLayout(False)
			Me.PerformLayout()

		End Sub
#End Region
    End Class
