<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailEnvio
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdbuscar As Button
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents lblZlc As System.Windows.Forms.Label
	Friend WithEvents cmdfechar As Button
	Public WithEvents lstMail As System.Windows.Forms.ListView
	Public WithEvents ProgressBar As ProgressBar
	Public WithEvents lblPerc As Label
	Public WithEvents lblInfo As Label
	Friend WithEvents cmdImprimir As Button
    Friend WithEvents gpbData As GroupBox
    Public WithEvents txtMesAno As TextBox
    Public WithEvents _lblAux_0 As Label
    Friend WithEvents chkdata As CheckBox
    Friend WithEvents DirectorySearcher1 As System.DirectoryServices.DirectorySearcher

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gpbData = New System.Windows.Forms.GroupBox()
        Me.chkdata = New System.Windows.Forms.CheckBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lstMail = New System.Windows.Forms.ListView()
        Me.cmdfechar = New System.Windows.Forms.Button()
        Me.cmdbuscar = New System.Windows.Forms.Button()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.lblZlc = New System.Windows.Forms.Label()
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher()
        Me.GroupBox1.SuspendLayout()
        Me.gpbData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gpbData)
        Me.GroupBox1.Controls.Add(Me.cmdImprimir)
        Me.GroupBox1.Controls.Add(Me.ProgressBar)
        Me.GroupBox1.Controls.Add(Me.lblPerc)
        Me.GroupBox1.Controls.Add(Me.lblInfo)
        Me.GroupBox1.Controls.Add(Me.lstMail)
        Me.GroupBox1.Controls.Add(Me.cmdfechar)
        Me.GroupBox1.Controls.Add(Me.cmdbuscar)
        Me.GroupBox1.Controls.Add(Me.txtZona)
        Me.GroupBox1.Controls.Add(Me.txtLivro)
        Me.GroupBox1.Controls.Add(Me.txtConta)
        Me.GroupBox1.Controls.Add(Me.lblZlc)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(794, 303)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Informações do Envio"
        '
        'gpbData
        '
        Me.gpbData.Controls.Add(Me.chkdata)
        Me.gpbData.Controls.Add(Me.txtMesAno)
        Me.gpbData.Controls.Add(Me._lblAux_0)
        Me.gpbData.Location = New System.Drawing.Point(13, 19)
        Me.gpbData.Name = "gpbData"
        Me.gpbData.Size = New System.Drawing.Size(178, 44)
        Me.gpbData.TabIndex = 60
        Me.gpbData.TabStop = False
        '
        'chkdata
        '
        Me.chkdata.AutoSize = True
        Me.chkdata.Location = New System.Drawing.Point(6, 0)
        Me.chkdata.Name = "chkdata"
        Me.chkdata.Size = New System.Drawing.Size(119, 17)
        Me.chkdata.TabIndex = 62
        Me.chkdata.Text = "Impressão Por Data"
        Me.chkdata.UseVisualStyleBackColor = True
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(72, 17)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(96, 21)
        Me.txtMesAno.TabIndex = 61
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_0.Location = New System.Drawing.Point(-1, 20)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_0.TabIndex = 60
        Me._lblAux_0.Text = "Mês/Ano:"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(316, 68)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(82, 21)
        Me.cmdImprimir.TabIndex = 57
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProgressBar.Location = New System.Drawing.Point(6, 277)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(727, 17)
        Me.ProgressBar.TabIndex = 55
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(734, 277)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(45, 17)
        Me.lblPerc.TabIndex = 56
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(6, 257)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(773, 20)
        Me.lblInfo.TabIndex = 54
        '
        'lstMail
        '
        Me.lstMail.BackColor = System.Drawing.SystemColors.Window
        Me.lstMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstMail.CheckBoxes = True
        Me.lstMail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstMail.FullRowSelect = True
        Me.lstMail.HideSelection = False
        Me.lstMail.LabelWrap = False
        Me.lstMail.Location = New System.Drawing.Point(10, 93)
        Me.lstMail.Name = "lstMail"
        Me.lstMail.Size = New System.Drawing.Size(776, 161)
        Me.lstMail.TabIndex = 53
        Me.lstMail.UseCompatibleStateImageBehavior = False
        Me.lstMail.View = System.Windows.Forms.View.Details
        '
        'cmdfechar
        '
        Me.cmdfechar.Location = New System.Drawing.Point(704, 66)
        Me.cmdfechar.Name = "cmdfechar"
        Me.cmdfechar.Size = New System.Drawing.Size(82, 21)
        Me.cmdfechar.TabIndex = 34
        Me.cmdfechar.Text = "Fechar"
        Me.cmdfechar.UseVisualStyleBackColor = True
        '
        'cmdbuscar
        '
        Me.cmdbuscar.Location = New System.Drawing.Point(192, 70)
        Me.cmdbuscar.Name = "cmdbuscar"
        Me.cmdbuscar.Size = New System.Drawing.Size(82, 21)
        Me.cmdbuscar.TabIndex = 33
        Me.cmdbuscar.Text = "Buscar"
        Me.cmdbuscar.UseVisualStyleBackColor = True
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(57, 70)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 20)
        Me.txtZona.TabIndex = 29
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(98, 70)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 20)
        Me.txtLivro.TabIndex = 30
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(129, 70)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 20)
        Me.txtConta.TabIndex = 31
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblZlc
        '
        Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
        Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZlc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZlc.Location = New System.Drawing.Point(10, 72)
        Me.lblZlc.Name = "lblZlc"
        Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZlc.Size = New System.Drawing.Size(41, 18)
        Me.lblZlc.TabIndex = 28
        Me.lblZlc.Text = "Z.L.C:"
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'frmEmailEnvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 312)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmEmailEnvio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulário de Informações de Envio de Faturas po E-mail."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gpbData.ResumeLayout(False)
        Me.gpbData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
