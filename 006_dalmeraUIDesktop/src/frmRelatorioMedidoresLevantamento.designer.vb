<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioMedidoresLevantamento
Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado utilizando o Windows Form Designer.  
    'Não o modifique utilizando o editor de código.
    Public WithEvents _txtDsTransformador_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtIdTransformador_1 As System.Windows.Forms.TextBox
    Public WithEvents _cmdLocalizarTransformador_1 As System.Windows.Forms.Button
    Public WithEvents _txtDsTransformador_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtIdTransformador_0 As System.Windows.Forms.TextBox
    Public WithEvents _cmdLocalizarTransformador_0 As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelatorioMedidoresLevantamento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._txtDsTransformador_1 = New System.Windows.Forms.TextBox
        Me._txtIdTransformador_1 = New System.Windows.Forms.TextBox
        Me._cmdLocalizarTransformador_1 = New System.Windows.Forms.Button
        Me._txtDsTransformador_0 = New System.Windows.Forms.TextBox
        Me._txtIdTransformador_0 = New System.Windows.Forms.TextBox
        Me._cmdLocalizarTransformador_0 = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.cmdLocalizarTransformador = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtDsTransformador = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtIdTransformador = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.cmdLocalizarTransformador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDsTransformador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIdTransformador, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_txtDsTransformador_1
        '
        Me._txtDsTransformador_1.AcceptsReturn = True
        Me._txtDsTransformador_1.BackColor = System.Drawing.SystemColors.Control
        Me._txtDsTransformador_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDsTransformador_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsTransformador.SetIndex(Me._txtDsTransformador_1, CType(1, Short))
        Me._txtDsTransformador_1.Location = New System.Drawing.Point(152, 65)
        Me._txtDsTransformador_1.MaxLength = 100
        Me._txtDsTransformador_1.Name = "_txtDsTransformador_1"
        Me._txtDsTransformador_1.ReadOnly = True
        Me._txtDsTransformador_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDsTransformador_1.Size = New System.Drawing.Size(315, 21)
        Me._txtDsTransformador_1.TabIndex = 8
        Me._txtDsTransformador_1.TabStop = False
        '
        '_txtIdTransformador_1
        '
        Me._txtIdTransformador_1.AcceptsReturn = True
        Me._txtIdTransformador_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtIdTransformador_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtIdTransformador_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdTransformador.SetIndex(Me._txtIdTransformador_1, CType(1, Short))
        Me._txtIdTransformador_1.Location = New System.Drawing.Point(26, 65)
        Me._txtIdTransformador_1.MaxLength = 11
        Me._txtIdTransformador_1.Name = "_txtIdTransformador_1"
        Me._txtIdTransformador_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtIdTransformador_1.Size = New System.Drawing.Size(93, 21)
        Me._txtIdTransformador_1.TabIndex = 6
        Me._txtIdTransformador_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_cmdLocalizarTransformador_1
        '
        Me._cmdLocalizarTransformador_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLocalizarTransformador_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLocalizarTransformador_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLocalizarTransformador_1.Image = CType(resources.GetObject("_cmdLocalizarTransformador_1.Image"), System.Drawing.Image)
        Me.cmdLocalizarTransformador.SetIndex(Me._cmdLocalizarTransformador_1, CType(1, Short))
        Me._cmdLocalizarTransformador_1.Location = New System.Drawing.Point(120, 62)
        Me._cmdLocalizarTransformador_1.Name = "_cmdLocalizarTransformador_1"
        Me._cmdLocalizarTransformador_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLocalizarTransformador_1.Size = New System.Drawing.Size(29, 26)
        Me._cmdLocalizarTransformador_1.TabIndex = 7
        Me._cmdLocalizarTransformador_1.TabStop = False
        Me._cmdLocalizarTransformador_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdLocalizarTransformador_1.UseVisualStyleBackColor = False
        '
        '_txtDsTransformador_0
        '
        Me._txtDsTransformador_0.AcceptsReturn = True
        Me._txtDsTransformador_0.BackColor = System.Drawing.SystemColors.Control
        Me._txtDsTransformador_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDsTransformador_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsTransformador.SetIndex(Me._txtDsTransformador_0, CType(0, Short))
        Me._txtDsTransformador_0.Location = New System.Drawing.Point(152, 37)
        Me._txtDsTransformador_0.MaxLength = 100
        Me._txtDsTransformador_0.Name = "_txtDsTransformador_0"
        Me._txtDsTransformador_0.ReadOnly = True
        Me._txtDsTransformador_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDsTransformador_0.Size = New System.Drawing.Size(315, 21)
        Me._txtDsTransformador_0.TabIndex = 4
        Me._txtDsTransformador_0.TabStop = False
        '
        '_txtIdTransformador_0
        '
        Me._txtIdTransformador_0.AcceptsReturn = True
        Me._txtIdTransformador_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtIdTransformador_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtIdTransformador_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdTransformador.SetIndex(Me._txtIdTransformador_0, CType(0, Short))
        Me._txtIdTransformador_0.Location = New System.Drawing.Point(26, 37)
        Me._txtIdTransformador_0.MaxLength = 11
        Me._txtIdTransformador_0.Name = "_txtIdTransformador_0"
        Me._txtIdTransformador_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtIdTransformador_0.Size = New System.Drawing.Size(93, 21)
        Me._txtIdTransformador_0.TabIndex = 2
        Me._txtIdTransformador_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_cmdLocalizarTransformador_0
        '
        Me._cmdLocalizarTransformador_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLocalizarTransformador_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLocalizarTransformador_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLocalizarTransformador_0.Image = CType(resources.GetObject("_cmdLocalizarTransformador_0.Image"), System.Drawing.Image)
        Me.cmdLocalizarTransformador.SetIndex(Me._cmdLocalizarTransformador_0, CType(0, Short))
        Me._cmdLocalizarTransformador_0.Location = New System.Drawing.Point(120, 34)
        Me._cmdLocalizarTransformador_0.Name = "_cmdLocalizarTransformador_0"
        Me._cmdLocalizarTransformador_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLocalizarTransformador_0.Size = New System.Drawing.Size(29, 26)
        Me._cmdLocalizarTransformador_0.TabIndex = 3
        Me._cmdLocalizarTransformador_0.TabStop = False
        Me._cmdLocalizarTransformador_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdLocalizarTransformador_0.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(322, 93)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 9
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(395, 93)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 10
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(0, 41)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(24, 13)
        Me._lblAux_2.TabIndex = 1
        Me._lblAux_2.Text = "De:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(0, 69)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(28, 13)
        Me._lblAux_1.TabIndex = 5
        Me._lblAux_1.Text = "Até:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(3, 7)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(77, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Tranformador:"
        '
        'frmRelatorioMedidoresLevantamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(470, 124)
        Me.ControlBox = False
        Me.Controls.Add(Me._txtDsTransformador_1)
        Me.Controls.Add(Me._txtIdTransformador_1)
        Me.Controls.Add(Me._cmdLocalizarTransformador_1)
        Me.Controls.Add(Me._txtDsTransformador_0)
        Me.Controls.Add(Me._txtIdTransformador_0)
        Me.Controls.Add(Me._cmdLocalizarTransformador_0)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(486, 163)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(486, 163)
        Me.Name = "frmRelatorioMedidoresLevantamento"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listagem da Ficha de Levantamento U.C.B.T"
        CType(Me.cmdLocalizarTransformador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDsTransformador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIdTransformador, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdLocalizarTransformador As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtDsTransformador As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtIdTransformador As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
