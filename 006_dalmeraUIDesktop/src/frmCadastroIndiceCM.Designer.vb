<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCadastroIndiceCM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Public WithEvents btFechar As System.Windows.Forms.Button
    Public WithEvents btSalvar As System.Windows.Forms.Button
    Public WithEvents btExcluir As System.Windows.Forms.Button
    Public WithEvents btEditar As System.Windows.Forms.Button
    Public WithEvents btNovo As System.Windows.Forms.Button
    Public WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents txtData As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblDados_0 As System.Windows.Forms.Label
    Public WithEvents _lblDados_1 As System.Windows.Forms.Label
    Public WithEvents _lblDados_4 As System.Windows.Forms.Label
    Public WithEvents _lblDados_3 As System.Windows.Forms.Label
    Public WithEvents FrameDados As System.Windows.Forms.GroupBox
    Public WithEvents FrameIndiceCad As System.Windows.Forms.GroupBox
    Public WithEvents lblDados As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btSalvar = New System.Windows.Forms.Button()
        Me.btExcluir = New System.Windows.Forms.Button()
        Me.btEditar = New System.Windows.Forms.Button()
        Me.btNovo = New System.Windows.Forms.Button()
        Me.FrameDados = New System.Windows.Forms.GroupBox()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.txtData = New System.Windows.Forms.DateTimePicker()
        Me._lblDados_0 = New System.Windows.Forms.Label()
        Me._lblDados_1 = New System.Windows.Forms.Label()
        Me._lblDados_4 = New System.Windows.Forms.Label()
        Me._lblDados_3 = New System.Windows.Forms.Label()
        Me.FrameIndiceCad = New System.Windows.Forms.GroupBox()
        Me.lvwCorrecaoMonetaria = New System.Windows.Forms.ListView()
        Me.lblDados = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.FrameDados.SuspendLayout()
        Me.FrameIndiceCad.SuspendLayout()
        CType(Me.lblDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btFechar
        '
        Me.btFechar.BackColor = System.Drawing.SystemColors.Control
        Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btFechar.Location = New System.Drawing.Point(296, 280)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btFechar.Size = New System.Drawing.Size(73, 25)
        Me.btFechar.TabIndex = 6
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.UseVisualStyleBackColor = False
        '
        'btSalvar
        '
        Me.btSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.btSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btSalvar.Location = New System.Drawing.Point(224, 280)
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btSalvar.Size = New System.Drawing.Size(73, 25)
        Me.btSalvar.TabIndex = 5
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.UseVisualStyleBackColor = False
        '
        'btExcluir
        '
        Me.btExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btExcluir.Location = New System.Drawing.Point(152, 280)
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btExcluir.Size = New System.Drawing.Size(73, 25)
        Me.btExcluir.TabIndex = 4
        Me.btExcluir.Text = "E&xcluir"
        Me.btExcluir.UseVisualStyleBackColor = False
        '
        'btEditar
        '
        Me.btEditar.BackColor = System.Drawing.SystemColors.Control
        Me.btEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btEditar.Location = New System.Drawing.Point(80, 280)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btEditar.Size = New System.Drawing.Size(73, 25)
        Me.btEditar.TabIndex = 3
        Me.btEditar.Text = "&Editar"
        Me.btEditar.UseVisualStyleBackColor = False
        '
        'btNovo
        '
        Me.btNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btNovo.Location = New System.Drawing.Point(8, 280)
        Me.btNovo.Name = "btNovo"
        Me.btNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btNovo.Size = New System.Drawing.Size(73, 25)
        Me.btNovo.TabIndex = 2
        Me.btNovo.Text = "&Novo"
        Me.btNovo.UseVisualStyleBackColor = False
        '
        'FrameDados
        '
        Me.FrameDados.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDados.Controls.Add(Me.cmbTipo)
        Me.FrameDados.Controls.Add(Me.txtCodigo)
        Me.FrameDados.Controls.Add(Me.txtValor)
        Me.FrameDados.Controls.Add(Me.txtData)
        Me.FrameDados.Controls.Add(Me._lblDados_0)
        Me.FrameDados.Controls.Add(Me._lblDados_1)
        Me.FrameDados.Controls.Add(Me._lblDados_4)
        Me.FrameDados.Controls.Add(Me._lblDados_3)
        Me.FrameDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDados.Location = New System.Drawing.Point(8, 312)
        Me.FrameDados.Name = "FrameDados"
        Me.FrameDados.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDados.Size = New System.Drawing.Size(361, 81)
        Me.FrameDados.TabIndex = 7
        Me.FrameDados.TabStop = False
        Me.FrameDados.Text = "Dados do Indice Correção Monetária"
        '
        'cmbTipo
        '
        Me.cmbTipo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipo.Location = New System.Drawing.Point(224, 24)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipo.Size = New System.Drawing.Size(121, 21)
        Me.cmbTipo.TabIndex = 11
        '
        'txtCodigo
        '
        Me.txtCodigo.AcceptsReturn = True
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigo.Enabled = False
        Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigo.Location = New System.Drawing.Point(72, 24)
        Me.txtCodigo.MaxLength = 0
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigo.Size = New System.Drawing.Size(89, 21)
        Me.txtCodigo.TabIndex = 9
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(224, 48)
        Me.txtValor.MaxLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(121, 21)
        Me.txtValor.TabIndex = 15
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtData
        '
        Me.txtData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtData.Location = New System.Drawing.Point(72, 48)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(89, 21)
        Me.txtData.TabIndex = 13
        '
        '_lblDados_0
        '
        Me._lblDados_0.AutoSize = True
        Me._lblDados_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblDados_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDados_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDados.SetIndex(Me._lblDados_0, CType(0, Short))
        Me._lblDados_0.Location = New System.Drawing.Point(16, 27)
        Me._lblDados_0.Name = "_lblDados_0"
        Me._lblDados_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDados_0.Size = New System.Drawing.Size(48, 13)
        Me._lblDados_0.TabIndex = 8
        Me._lblDados_0.Text = "Codigo:"
        '
        '_lblDados_1
        '
        Me._lblDados_1.AutoSize = True
        Me._lblDados_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblDados_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDados_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDados.SetIndex(Me._lblDados_1, CType(1, Short))
        Me._lblDados_1.Location = New System.Drawing.Point(184, 27)
        Me._lblDados_1.Name = "_lblDados_1"
        Me._lblDados_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDados_1.Size = New System.Drawing.Size(34, 13)
        Me._lblDados_1.TabIndex = 10
        Me._lblDados_1.Text = "Tipo:"
        '
        '_lblDados_4
        '
        Me._lblDados_4.AutoSize = True
        Me._lblDados_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblDados_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDados_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDados.SetIndex(Me._lblDados_4, CType(4, Short))
        Me._lblDados_4.Location = New System.Drawing.Point(184, 52)
        Me._lblDados_4.Name = "_lblDados_4"
        Me._lblDados_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDados_4.Size = New System.Drawing.Size(39, 13)
        Me._lblDados_4.TabIndex = 14
        Me._lblDados_4.Text = "Valor:"
        '
        '_lblDados_3
        '
        Me._lblDados_3.AutoSize = True
        Me._lblDados_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblDados_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDados_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDados.SetIndex(Me._lblDados_3, CType(3, Short))
        Me._lblDados_3.Location = New System.Drawing.Point(16, 51)
        Me._lblDados_3.Name = "_lblDados_3"
        Me._lblDados_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDados_3.Size = New System.Drawing.Size(37, 13)
        Me._lblDados_3.TabIndex = 12
        Me._lblDados_3.Text = "Data:"
        '
        'FrameIndiceCad
        '
        Me.FrameIndiceCad.BackColor = System.Drawing.SystemColors.Control
        Me.FrameIndiceCad.Controls.Add(Me.lvwCorrecaoMonetaria)
        Me.FrameIndiceCad.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameIndiceCad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameIndiceCad.Location = New System.Drawing.Point(8, 8)
        Me.FrameIndiceCad.Name = "FrameIndiceCad"
        Me.FrameIndiceCad.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameIndiceCad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameIndiceCad.Size = New System.Drawing.Size(361, 265)
        Me.FrameIndiceCad.TabIndex = 0
        Me.FrameIndiceCad.TabStop = False
        Me.FrameIndiceCad.Text = "Indices Cadastrados"
        '
        'lvwCorrecaoMonetaria
        '
        Me.lvwCorrecaoMonetaria.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCorrecaoMonetaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwCorrecaoMonetaria.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwCorrecaoMonetaria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwCorrecaoMonetaria.FullRowSelect = True
        Me.lvwCorrecaoMonetaria.GridLines = True
        Me.lvwCorrecaoMonetaria.HideSelection = False
        Me.lvwCorrecaoMonetaria.Location = New System.Drawing.Point(7, 19)
        Me.lvwCorrecaoMonetaria.Name = "lvwCorrecaoMonetaria"
        Me.lvwCorrecaoMonetaria.Size = New System.Drawing.Size(346, 235)
        Me.lvwCorrecaoMonetaria.TabIndex = 13
        Me.lvwCorrecaoMonetaria.UseCompatibleStateImageBehavior = False
        Me.lvwCorrecaoMonetaria.View = System.Windows.Forms.View.Details
        '
        'frmCadastroIndiceCM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btFechar
        Me.ClientSize = New System.Drawing.Size(377, 401)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btSalvar)
        Me.Controls.Add(Me.btExcluir)
        Me.Controls.Add(Me.btEditar)
        Me.Controls.Add(Me.btNovo)
        Me.Controls.Add(Me.FrameDados)
        Me.Controls.Add(Me.FrameIndiceCad)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(316, 133)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(393, 440)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(393, 440)
        Me.Name = "frmCadastroIndiceCM"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Indice Correção Monetária"
        Me.FrameDados.ResumeLayout(False)
        Me.FrameDados.PerformLayout()
        Me.FrameIndiceCad.ResumeLayout(False)
        CType(Me.lblDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lvwCorrecaoMonetaria As System.Windows.Forms.ListView
End Class
