<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDesFaturamento_A_IP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.txtNumNf = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmdBuscaIndi = New System.Windows.Forms.Button()
        Me.txtTa = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.txtMesAnoCivil = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._fmeAux_0.SuspendLayout()
        Me.SuspendLayout()
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.Label1)
        Me._fmeAux_0.Controls.Add(Me.txtMesAnoCivil)
        Me._fmeAux_0.Controls.Add(Me.txtZona)
        Me._fmeAux_0.Controls.Add(Me.txtLivro)
        Me._fmeAux_0.Controls.Add(Me.txtConta)
        Me._fmeAux_0.Controls.Add(Me.txtMesAno)
        Me._fmeAux_0.Controls.Add(Me.txtNumNf)
        Me._fmeAux_0.Controls.Add(Me.txtNome)
        Me._fmeAux_0.Controls.Add(Me.cmdBuscaIndi)
        Me._fmeAux_0.Controls.Add(Me.txtTa)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.Controls.Add(Me._lblAux_3)
        Me._fmeAux_0.Controls.Add(Me._lblAux_4)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fmeAux_0.Location = New System.Drawing.Point(5, 5)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(486, 104)
        Me._fmeAux_0.TabIndex = 4
        Me._fmeAux_0.TabStop = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Control
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(142, 32)
        Me.txtZona.MaxLength = 0
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(37, 20)
        Me.txtZona.TabIndex = 8
        Me.txtZona.TabStop = False
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(183, 32)
        Me.txtLivro.MaxLength = 0
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(28, 20)
        Me.txtLivro.TabIndex = 9
        Me.txtLivro.TabStop = False
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(215, 32)
        Me.txtConta.MaxLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 20)
        Me.txtConta.TabIndex = 10
        Me.txtConta.TabStop = False
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(276, 32)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.ReadOnly = True
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(81, 21)
        Me.txtMesAno.TabIndex = 12
        Me.txtMesAno.TabStop = False
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNumNf
        '
        Me.txtNumNf.AcceptsReturn = True
        Me.txtNumNf.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumNf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumNf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumNf.Location = New System.Drawing.Point(8, 30)
        Me.txtNumNf.MaxLength = 9
        Me.txtNumNf.Name = "txtNumNf"
        Me.txtNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumNf.Size = New System.Drawing.Size(88, 21)
        Me.txtNumNf.TabIndex = 5
        Me.txtNumNf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.Enabled = False
        Me.txtNome.ForeColor = System.Drawing.SystemColors.Control
        Me.txtNome.Location = New System.Drawing.Point(8, 71)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(465, 20)
        Me.txtNome.TabIndex = 16
        Me.txtNome.TabStop = False
        '
        'cmdBuscaIndi
        '
        Me.cmdBuscaIndi.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaIndi.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaIndi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaIndi.Location = New System.Drawing.Point(97, 31)
        Me.cmdBuscaIndi.Name = "cmdBuscaIndi"
        Me.cmdBuscaIndi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaIndi.Size = New System.Drawing.Size(28, 22)
        Me.cmdBuscaIndi.TabIndex = 6
        Me.cmdBuscaIndi.Text = "..."
        Me.cmdBuscaIndi.UseVisualStyleBackColor = False
        '
        'txtTa
        '
        Me.txtTa.AcceptsReturn = True
        Me.txtTa.BackColor = System.Drawing.SystemColors.Control
        Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTa.Location = New System.Drawing.Point(360, 32)
        Me.txtTa.MaxLength = 0
        Me.txtTa.Name = "txtTa"
        Me.txtTa.ReadOnly = True
        Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTa.Size = New System.Drawing.Size(28, 20)
        Me.txtTa.TabIndex = 14
        Me.txtTa.TabStop = False
        Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_0.Location = New System.Drawing.Point(142, 16)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_0.TabIndex = 7
        Me._lblAux_0.Text = "Identificador"
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_1.Location = New System.Drawing.Point(8, 55)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_1.TabIndex = 15
        Me._lblAux_1.Text = "Nome"
        '
        '_lblAux_2
        '
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_2.Location = New System.Drawing.Point(278, 16)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_2.TabIndex = 11
        Me._lblAux_2.Text = "Mês/Ano Fat."
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_3.Location = New System.Drawing.Point(8, 16)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_3.TabIndex = 4
        Me._lblAux_3.Text = "Número N.F."
        '
        '_lblAux_4
        '
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_4.Location = New System.Drawing.Point(360, 16)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(17, 16)
        Me._lblAux_4.TabIndex = 13
        Me._lblAux_4.Text = "Gr."
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(419, 124)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 31
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(340, 124)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
        Me.cmdProcessar.TabIndex = 30
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'txtMesAnoCivil
        '
        Me.txtMesAnoCivil.AcceptsReturn = True
        Me.txtMesAnoCivil.BackColor = System.Drawing.SystemColors.Control
        Me.txtMesAnoCivil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAnoCivil.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAnoCivil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAnoCivil.Location = New System.Drawing.Point(394, 32)
        Me.txtMesAnoCivil.MaxLength = 7
        Me.txtMesAnoCivil.Name = "txtMesAnoCivil"
        Me.txtMesAnoCivil.ReadOnly = True
        Me.txtMesAnoCivil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAnoCivil.Size = New System.Drawing.Size(81, 21)
        Me.txtMesAnoCivil.TabIndex = 17
        Me.txtMesAnoCivil.TabStop = False
        Me.txtMesAnoCivil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(399, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(74, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Mês/Ano Civil"
        '
        'frmDesFaturamento_A_IP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 154)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Name = "frmDesFaturamento_A_IP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Volta Fatura de Arrecadação para Faturamento Grupo A e IP"
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents txtMesAno As System.Windows.Forms.TextBox
    Public WithEvents txtNumNf As System.Windows.Forms.TextBox
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents cmdBuscaIndi As System.Windows.Forms.Button
    Public WithEvents txtTa As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents Label1 As Label
    Public WithEvents txtMesAnoCivil As TextBox
End Class
