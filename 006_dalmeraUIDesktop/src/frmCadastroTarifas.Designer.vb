<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroTarifas
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form
	' O formulário substitui Dispose para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	' Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	' OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	' Pode ser modificado usando o Windows Form Designer. 
	' Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.cmbGrupoTarifario = New System.Windows.Forms.ComboBox()
        Me.lblNomeTarifa = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvwTarifas = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(360, 384)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 25)
        Me.cmdFechar.TabIndex = 7
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(376, 352)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(65, 21)
        Me.cmdOk.TabIndex = 5
        Me.cmdOk.Text = "&Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(232, 352)
        Me.txtValor.MaxLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(137, 21)
        Me.txtValor.TabIndex = 4
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(280, 384)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(81, 25)
        Me.cmdSalvar.TabIndex = 6
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmbData
        '
        Me.cmbData.BackColor = System.Drawing.SystemColors.Window
        Me.cmbData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbData.Location = New System.Drawing.Point(320, 24)
        Me.cmbData.Name = "cmbData"
        Me.cmbData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbData.Size = New System.Drawing.Size(89, 21)
        Me.cmbData.TabIndex = 1
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscar.Location = New System.Drawing.Point(416, 24)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscar.Size = New System.Drawing.Size(25, 21)
        Me.cmdBuscar.TabIndex = 2
        Me.cmdBuscar.Text = "..."
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'cmbGrupoTarifario
        '
        Me.cmbGrupoTarifario.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGrupoTarifario.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbGrupoTarifario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrupoTarifario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGrupoTarifario.Location = New System.Drawing.Point(8, 24)
        Me.cmbGrupoTarifario.Name = "cmbGrupoTarifario"
        Me.cmbGrupoTarifario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbGrupoTarifario.Size = New System.Drawing.Size(305, 21)
        Me.cmbGrupoTarifario.TabIndex = 0
        '
        'lblNomeTarifa
        '
        Me.lblNomeTarifa.AutoSize = True
        Me.lblNomeTarifa.BackColor = System.Drawing.SystemColors.Control
        Me.lblNomeTarifa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomeTarifa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeTarifa.ForeColor = System.Drawing.Color.Black
        Me.lblNomeTarifa.Location = New System.Drawing.Point(8, 355)
        Me.lblNomeTarifa.Name = "lblNomeTarifa"
        Me.lblNomeTarifa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomeTarifa.Size = New System.Drawing.Size(0, 13)
        Me.lblNomeTarifa.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(320, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Data:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Grupo:"
        '
        'lvwTarifas
        '
        Me.lvwTarifas.BackColor = System.Drawing.SystemColors.Window
        Me.lvwTarifas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwTarifas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwTarifas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwTarifas.FullRowSelect = True
        Me.lvwTarifas.GridLines = True
        Me.lvwTarifas.HideSelection = False
        Me.lvwTarifas.Location = New System.Drawing.Point(8, 58)
        Me.lvwTarifas.Name = "lvwTarifas"
        Me.lvwTarifas.Size = New System.Drawing.Size(433, 288)
        Me.lvwTarifas.TabIndex = 11
        Me.lvwTarifas.UseCompatibleStateImageBehavior = False
        Me.lvwTarifas.View = System.Windows.Forms.View.Details
        '
        'frmCadastroTarifas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(449, 417)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvwTarifas)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmbData)
        Me.Controls.Add(Me.cmdBuscar)
        Me.Controls.Add(Me.cmbGrupoTarifario)
        Me.Controls.Add(Me.lblNomeTarifa)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(297, 240)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(465, 456)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(465, 456)
        Me.Name = "frmCadastroTarifas"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Tarifas"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmbData As System.Windows.Forms.ComboBox
    Public WithEvents cmdBuscar As System.Windows.Forms.Button
    Public WithEvents cmbGrupoTarifario As System.Windows.Forms.ComboBox
    Public WithEvents lblNomeTarifa As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lvwTarifas As System.Windows.Forms.ListView
#End Region
End Class
