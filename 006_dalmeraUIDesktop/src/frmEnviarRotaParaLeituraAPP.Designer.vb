<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnviarRotaParaLeituraAPP
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents btFechar As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblLeituras = New System.Windows.Forms.Label()
        Me.lblAUX = New System.Windows.Forms.Label()
        Me.dtpLeitura = New System.Windows.Forms.DateTimePicker()
        Me.lsvRotas = New System.Windows.Forms.ListView()
        Me.cboLeituras = New System.Windows.Forms.ComboBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.chkDesligados = New System.Windows.Forms.CheckBox()
        Me.chkCortados = New System.Windows.Forms.CheckBox()
        Me.chkInativos = New System.Windows.Forms.CheckBox()
        Me.chkLigado = New System.Windows.Forms.CheckBox()
        Me.chkTodasRotas = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cboLeiturista = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(237, 389)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(97, 25)
        Me.cmdProcessar.TabIndex = 14
        Me.cmdProcessar.TabStop = False
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'btFechar
        '
        Me.btFechar.BackColor = System.Drawing.SystemColors.Control
        Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btFechar.Location = New System.Drawing.Point(340, 389)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btFechar.Size = New System.Drawing.Size(97, 25)
        Me.btFechar.TabIndex = 15
        Me.btFechar.TabStop = False
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(8, 366)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(385, 17)
        Me.ProgressBar.TabIndex = 12
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(395, 366)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 13
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(8, 350)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(430, 17)
        Me.lblInfo.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Mês da Leitura:"
        '
        'lblLeituras
        '
        Me.lblLeituras.AutoSize = True
        Me.lblLeituras.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeituras.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeituras.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeituras.Location = New System.Drawing.Point(8, 49)
        Me.lblLeituras.Name = "lblLeituras"
        Me.lblLeituras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeituras.Size = New System.Drawing.Size(49, 13)
        Me.lblLeituras.TabIndex = 3
        Me.lblLeituras.Text = "Leituras:"
        '
        'lblAUX
        '
        Me.lblAUX.AutoSize = True
        Me.lblAUX.BackColor = System.Drawing.SystemColors.Control
        Me.lblAUX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAUX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAUX.Location = New System.Drawing.Point(4, 79)
        Me.lblAUX.Name = "lblAUX"
        Me.lblAUX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAUX.Size = New System.Drawing.Size(58, 13)
        Me.lblAUX.TabIndex = 17
        Me.lblAUX.Text = "Dt Leitura:"
        '
        'dtpLeitura
        '
        Me.dtpLeitura.CustomFormat = "dd/MM/yyyy"
        Me.dtpLeitura.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLeitura.Location = New System.Drawing.Point(88, 73)
        Me.dtpLeitura.Name = "dtpLeitura"
        Me.dtpLeitura.Size = New System.Drawing.Size(89, 21)
        Me.dtpLeitura.TabIndex = 16
        '
        'lsvRotas
        '
        Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lsvRotas.CheckBoxes = True
        Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvRotas.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvRotas.HideSelection = False
        Me.lsvRotas.LabelWrap = False
        Me.lsvRotas.Location = New System.Drawing.Point(0, 126)
        Me.lsvRotas.Name = "lsvRotas"
        Me.lsvRotas.Size = New System.Drawing.Size(429, 200)
        Me.lsvRotas.TabIndex = 10
        Me.lsvRotas.UseCompatibleStateImageBehavior = False
        Me.lsvRotas.View = System.Windows.Forms.View.List
        '
        'cboLeituras
        '
        Me.cboLeituras.BackColor = System.Drawing.SystemColors.Window
        Me.cboLeituras.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLeituras.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLeituras.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLeituras.Items.AddRange(New Object() {"Enviar", "Receber"})
        Me.cboLeituras.Location = New System.Drawing.Point(88, 41)
        Me.cboLeituras.Name = "cboLeituras"
        Me.cboLeituras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLeituras.Size = New System.Drawing.Size(89, 21)
        Me.cboLeituras.TabIndex = 4
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(88, 16)
        Me.txtMesAno.MaxLength = 0
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(89, 21)
        Me.txtMesAno.TabIndex = 2
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkDesligados
        '
        Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesligados.Location = New System.Drawing.Point(306, 77)
        Me.chkDesligados.Name = "chkDesligados"
        Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesligados.Size = New System.Drawing.Size(103, 19)
        Me.chkDesligados.TabIndex = 7
        Me.chkDesligados.Text = "Desligados"
        Me.chkDesligados.UseVisualStyleBackColor = False
        '
        'chkCortados
        '
        Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
        Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCortados.Location = New System.Drawing.Point(306, 57)
        Me.chkCortados.Name = "chkCortados"
        Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCortados.Size = New System.Drawing.Size(103, 17)
        Me.chkCortados.TabIndex = 8
        Me.chkCortados.Text = "Cortados"
        Me.chkCortados.UseVisualStyleBackColor = False
        '
        'chkInativos
        '
        Me.chkInativos.BackColor = System.Drawing.SystemColors.Control
        Me.chkInativos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInativos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInativos.Location = New System.Drawing.Point(197, 77)
        Me.chkInativos.Name = "chkInativos"
        Me.chkInativos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInativos.Size = New System.Drawing.Size(103, 19)
        Me.chkInativos.TabIndex = 9
        Me.chkInativos.Text = "Desativados"
        Me.chkInativos.UseVisualStyleBackColor = False
        '
        'chkLigado
        '
        Me.chkLigado.BackColor = System.Drawing.SystemColors.Control
        Me.chkLigado.Checked = True
        Me.chkLigado.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLigado.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLigado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLigado.Location = New System.Drawing.Point(197, 54)
        Me.chkLigado.Name = "chkLigado"
        Me.chkLigado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLigado.Size = New System.Drawing.Size(103, 19)
        Me.chkLigado.TabIndex = 65
        Me.chkLigado.Text = "Ligados"
        Me.chkLigado.UseVisualStyleBackColor = False
        '
        'chkTodasRotas
        '
        Me.chkTodasRotas.BackColor = System.Drawing.SystemColors.Control
        Me.chkTodasRotas.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTodasRotas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTodasRotas.Location = New System.Drawing.Point(4, 101)
        Me.chkTodasRotas.Name = "chkTodasRotas"
        Me.chkTodasRotas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTodasRotas.Size = New System.Drawing.Size(151, 19)
        Me.chkTodasRotas.TabIndex = 66
        Me.chkTodasRotas.Text = "Todas as rotas"
        Me.chkTodasRotas.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cboLeiturista)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.chkTodasRotas)
        Me.Frame1.Controls.Add(Me.chkLigado)
        Me.Frame1.Controls.Add(Me.chkInativos)
        Me.Frame1.Controls.Add(Me.chkCortados)
        Me.Frame1.Controls.Add(Me.chkDesligados)
        Me.Frame1.Controls.Add(Me.txtMesAno)
        Me.Frame1.Controls.Add(Me.cboLeituras)
        Me.Frame1.Controls.Add(Me.lsvRotas)
        Me.Frame1.Controls.Add(Me.dtpLeitura)
        Me.Frame1.Controls.Add(Me.lblAUX)
        Me.Frame1.Controls.Add(Me.lblLeituras)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.Frame1.Location = New System.Drawing.Point(8, 6)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(443, 341)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Configurações"
        '
        'cboLeiturista
        '
        Me.cboLeiturista.BackColor = System.Drawing.SystemColors.Window
        Me.cboLeiturista.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLeiturista.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLeiturista.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLeiturista.Items.AddRange(New Object() {"Enviar", "Receber"})
        Me.cboLeiturista.Location = New System.Drawing.Point(272, 17)
        Me.cboLeiturista.Name = "cboLeiturista"
        Me.cboLeiturista.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLeiturista.Size = New System.Drawing.Size(154, 21)
        Me.cboLeiturista.TabIndex = 68
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(195, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "Leiturista: "
        '
        'frmEnviarRotaParaLeituraAPP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btFechar
        Me.ClientSize = New System.Drawing.Size(464, 422)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(117, 359)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(480, 461)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(480, 461)
        Me.Name = "frmEnviarRotaParaLeituraAPP"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importar/Exportar leituras "
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)


    End Sub
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblLeituras As System.Windows.Forms.Label
    Public WithEvents lblAUX As System.Windows.Forms.Label
    Public WithEvents dtpLeitura As System.Windows.Forms.DateTimePicker
    Public WithEvents lsvRotas As System.Windows.Forms.ListView
    Public WithEvents cboLeituras As System.Windows.Forms.ComboBox
    Public WithEvents txtMesAno As System.Windows.Forms.TextBox
    Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
    Public WithEvents chkCortados As System.Windows.Forms.CheckBox
    Public WithEvents chkInativos As System.Windows.Forms.CheckBox
    Public WithEvents chkLigado As System.Windows.Forms.CheckBox
    Public WithEvents chkTodasRotas As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cboLeiturista As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
End Class
