<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLiberarFaturaMobileProcessamento
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLiberarFaturaMobileProcessamento))
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.grpPrincipial = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.grpDadosFatura = New System.Windows.Forms.GroupBox()
        Me.dtpFaturamento = New System.Windows.Forms.TableLayoutPanel()
        Me.dtpMesAnoAte = New dtpAnoMes()
        Me.txtNumeroFatura = New System.Windows.Forms.TextBox()
        Me.lblNumeroFatura = New System.Windows.Forms.Label()
        Me.lblFaturamento = New System.Windows.Forms.Label()
        Me.txtNomeConsumidor = New System.Windows.Forms.TextBox()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.btnProcessar = New System.Windows.Forms.Button()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrincipial.SuspendLayout()
        Me.grpDadosFatura.SuspendLayout()
        Me.dtpFaturamento.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.SystemColors.Control
        Me.panelHeader.BackgroundImage = CType(resources.GetObject("panelHeader.BackgroundImage"), System.Drawing.Image)
        Me.panelHeader.Controls.Add(Me.pbxHeader)
        Me.panelHeader.Controls.Add(Me.lblHeader)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(303, 57)
        Me.panelHeader.TabIndex = 43
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = My.Resources.Resources.report
        Me.pbxHeader.InitialImage = Nothing
        Me.pbxHeader.Location = New System.Drawing.Point(3, 3)
        Me.pbxHeader.Name = "pbxHeader"
        Me.pbxHeader.Size = New System.Drawing.Size(60, 45)
        Me.pbxHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxHeader.TabIndex = 1
        Me.pbxHeader.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHeader.Location = New System.Drawing.Point(69, 13)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(217, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Liberar Fatura Mobile"
        '
        'grpPrincipial
        '
        Me.grpPrincipial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrincipial.Controls.Add(Me.grpDadosFatura)
        Me.grpPrincipial.Location = New System.Drawing.Point(12, 63)
        Me.grpPrincipial.Name = "grpPrincipial"
        Me.grpPrincipial.Size = New System.Drawing.Size(279, 136)
        Me.grpPrincipial.TabIndex = 44
        Me.grpPrincipial.TabStop = False
        Me.grpPrincipial.Text = "RoundRectGroupBox1"
        '
        'grpDadosFatura
        '
        Me.grpDadosFatura.Controls.Add(Me.dtpFaturamento)
        Me.grpDadosFatura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDadosFatura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDadosFatura.Location = New System.Drawing.Point(3, 16)
        Me.grpDadosFatura.Name = "grpDadosFatura"
        Me.grpDadosFatura.Size = New System.Drawing.Size(273, 117)
        Me.grpDadosFatura.TabIndex = 1
        Me.grpDadosFatura.TabStop = False
        Me.grpDadosFatura.Text = "Dados da Fatura"
        '
        'dtpFaturamento
        '
        Me.dtpFaturamento.AutoSize = True
        Me.dtpFaturamento.ColumnCount = 4
        Me.dtpFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.dtpFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.dtpFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.dtpFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.dtpFaturamento.Controls.Add(Me.dtpMesAnoAte, 2, 1)
        Me.dtpFaturamento.Controls.Add(Me.txtNumeroFatura, 0, 1)
        Me.dtpFaturamento.Controls.Add(Me.lblNumeroFatura, 0, 0)
        Me.dtpFaturamento.Controls.Add(Me.lblFaturamento, 2, 0)
        Me.dtpFaturamento.Controls.Add(Me.txtNomeConsumidor, 0, 2)
        Me.dtpFaturamento.Controls.Add(Me.btnBuscar, 3, 1)
        Me.dtpFaturamento.Controls.Add(Me.btnProcessar, 2, 3)
        Me.dtpFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpFaturamento.Location = New System.Drawing.Point(3, 17)
        Me.dtpFaturamento.Name = "dtpFaturamento"
        Me.dtpFaturamento.RowCount = 4
        Me.dtpFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dtpFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dtpFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.dtpFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.dtpFaturamento.Size = New System.Drawing.Size(267, 97)
        Me.dtpFaturamento.TabIndex = 35
        '
        'dtpMesAnoAte
        '
        Me.dtpMesAnoAte.Enabled = False
        Me.dtpMesAnoAte.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAnoAte.Location = New System.Drawing.Point(148, 17)
        Me.dtpMesAnoAte.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpMesAnoAte.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpMesAnoAte.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoAte.Name = "dtpMesAnoAte"
        Me.dtpMesAnoAte.Size = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoAte.TabIndex = 3
        '
        'txtNumeroFatura
        '
        Me.dtpFaturamento.SetColumnSpan(Me.txtNumeroFatura, 2)
        Me.txtNumeroFatura.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtNumeroFatura.Location = New System.Drawing.Point(3, 16)
        Me.txtNumeroFatura.MaximumSize = New System.Drawing.Size(110, 21)
        Me.txtNumeroFatura.MinimumSize = New System.Drawing.Size(110, 21)
        Me.txtNumeroFatura.Name = "txtNumeroFatura"
        Me.txtNumeroFatura.Size = New System.Drawing.Size(110, 21)
        Me.txtNumeroFatura.TabIndex = 2
        '
        'lblNumeroFatura
        '
        Me.lblNumeroFatura.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumeroFatura.AutoSize = True
        Me.lblNumeroFatura.Location = New System.Drawing.Point(3, 0)
        Me.lblNumeroFatura.Name = "lblNumeroFatura"
        Me.lblNumeroFatura.Size = New System.Drawing.Size(78, 13)
        Me.lblNumeroFatura.TabIndex = 0
        Me.lblNumeroFatura.Text = "Núm. Fatura:"
        '
        'lblFaturamento
        '
        Me.lblFaturamento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFaturamento.AutoSize = True
        Me.lblFaturamento.Location = New System.Drawing.Point(147, 0)
        Me.lblFaturamento.Name = "lblFaturamento"
        Me.lblFaturamento.Size = New System.Drawing.Size(84, 13)
        Me.lblFaturamento.TabIndex = 2
        Me.lblFaturamento.Text = "Faturamento:"
        '
        'txtNomeConsumidor
        '
        Me.txtNomeConsumidor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtpFaturamento.SetColumnSpan(Me.txtNomeConsumidor, 4)
        Me.txtNomeConsumidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNomeConsumidor.Enabled = False
        Me.txtNomeConsumidor.Location = New System.Drawing.Point(3, 45)
        Me.txtNomeConsumidor.Name = "txtNomeConsumidor"
        Me.txtNomeConsumidor.ReadOnly = True
        Me.txtNomeConsumidor.Size = New System.Drawing.Size(261, 21)
        Me.txtNomeConsumidor.TabIndex = 4
        '
        'btnBuscar
        '
        Me.btnBuscar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnBuscar.Location = New System.Drawing.Point(237, 16)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(27, 23)
        Me.btnBuscar.TabIndex = 5
        Me.btnBuscar.Text = "..."
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'btnProcessar
        '
        Me.dtpFaturamento.SetColumnSpan(Me.btnProcessar, 2)
        Me.btnProcessar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnProcessar.Enabled = False
        Me.btnProcessar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnProcessar.Location = New System.Drawing.Point(147, 72)
        Me.btnProcessar.Name = "btnProcessar"
        Me.btnProcessar.Size = New System.Drawing.Size(117, 22)
        Me.btnProcessar.TabIndex = 6
        Me.btnProcessar.Text = "Processar"
        Me.btnProcessar.UseVisualStyleBackColor = True
        '
        'frmLiberarFaturaMobileProcessamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(303, 211)
        Me.Controls.Add(Me.grpPrincipial)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLiberarFaturaMobileProcessamento"
        Me.Text = "Liberar Fatura Mobile para Processamento"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrincipial.ResumeLayout(False)
        Me.grpDadosFatura.ResumeLayout(False)
        Me.grpDadosFatura.PerformLayout()
        Me.dtpFaturamento.ResumeLayout(False)
        Me.dtpFaturamento.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents grpPrincipial As RoundRectGroupBox
    Friend WithEvents grpDadosFatura As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFaturamento As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtpMesAnoAte As dtpAnoMes
    Friend WithEvents txtNumeroFatura As System.Windows.Forms.TextBox
    Friend WithEvents lblNumeroFatura As System.Windows.Forms.Label
    Friend WithEvents lblFaturamento As System.Windows.Forms.Label
    Friend WithEvents txtNomeConsumidor As System.Windows.Forms.TextBox
    Friend WithEvents btnBuscar As System.Windows.Forms.Button
    Friend WithEvents btnProcessar As System.Windows.Forms.Button
End Class
