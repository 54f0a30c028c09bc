<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelRetencoes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelRetencoes))
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpPrincipal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.grpPeriodo = New System.Windows.Forms.GroupBox()
        Me.tlpPeriodo = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPeriodoDe = New System.Windows.Forms.Label()
        Me.lblPeriodoAte = New System.Windows.Forms.Label()
        Me.dtpDe = New System.Windows.Forms.DateTimePicker()
        Me.dtpAte = New System.Windows.Forms.DateTimePicker()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.grpTipos = New System.Windows.Forms.GroupBox()
        Me.tlp_Grupos = New System.Windows.Forms.TableLayoutPanel()
        Me.rdbEmAberto = New System.Windows.Forms.RadioButton()
        Me.rdbFaturado = New System.Windows.Forms.RadioButton()
        Me.rdbArrecadado = New System.Windows.Forms.RadioButton()
        Me.chkAgrupar = New System.Windows.Forms.CheckBox()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.grpPrincipal.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.grpPeriodo.SuspendLayout()
        Me.tlpPeriodo.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.grpTipos.SuspendLayout()
        Me.tlp_Grupos.SuspendLayout()
        Me.SuspendLayout()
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
        Me.lblHeader.Size = New System.Drawing.Size(114, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Retenções"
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
        Me.panelHeader.Size = New System.Drawing.Size(564, 57)
        Me.panelHeader.TabIndex = 38
        '
        'grpPrincipal
        '
        Me.grpPrincipal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpPrincipal.Controls.Add(Me.tlpPrincipal)
        Me.grpPrincipal.Location = New System.Drawing.Point(3, 63)
        Me.grpPrincipal.Name = "grpPrincipal"
        Me.grpPrincipal.Size = New System.Drawing.Size(549, 106)
        Me.grpPrincipal.TabIndex = 40
        Me.grpPrincipal.TabStop = False
        Me.grpPrincipal.Text = "RoundRectGroupBox2"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 3
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.grpPeriodo, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.pnlFooter, 0, 3)
        Me.tlpPrincipal.Controls.Add(Me.grpTipos, 1, 0)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 16)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 4
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Size = New System.Drawing.Size(543, 87)
        Me.tlpPrincipal.TabIndex = 0
        '
        'grpPeriodo
        '
        Me.grpPeriodo.Controls.Add(Me.tlpPeriodo)
        Me.grpPeriodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPeriodo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPeriodo.Location = New System.Drawing.Point(3, 3)
        Me.grpPeriodo.MaximumSize = New System.Drawing.Size(280, 50)
        Me.grpPeriodo.MinimumSize = New System.Drawing.Size(280, 50)
        Me.grpPeriodo.Name = "grpPeriodo"
        Me.grpPeriodo.Size = New System.Drawing.Size(280, 50)
        Me.grpPeriodo.TabIndex = 1
        Me.grpPeriodo.TabStop = False
        Me.grpPeriodo.Text = "Periodo:"
        '
        'tlpPeriodo
        '
        Me.tlpPeriodo.ColumnCount = 4
        Me.tlpPeriodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPeriodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPeriodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPeriodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPeriodo.Controls.Add(Me.lblPeriodoDe, 0, 0)
        Me.tlpPeriodo.Controls.Add(Me.lblPeriodoAte, 2, 0)
        Me.tlpPeriodo.Controls.Add(Me.dtpDe, 1, 0)
        Me.tlpPeriodo.Controls.Add(Me.dtpAte, 3, 0)
        Me.tlpPeriodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPeriodo.Location = New System.Drawing.Point(3, 17)
        Me.tlpPeriodo.Name = "tlpPeriodo"
        Me.tlpPeriodo.RowCount = 1
        Me.tlpPeriodo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPeriodo.Size = New System.Drawing.Size(274, 30)
        Me.tlpPeriodo.TabIndex = 35
        '
        'lblPeriodoDe
        '
        Me.lblPeriodoDe.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPeriodoDe.AutoSize = True
        Me.lblPeriodoDe.Location = New System.Drawing.Point(3, 8)
        Me.lblPeriodoDe.Name = "lblPeriodoDe"
        Me.lblPeriodoDe.Size = New System.Drawing.Size(25, 13)
        Me.lblPeriodoDe.TabIndex = 0
        Me.lblPeriodoDe.Text = "De:"
        '
        'lblPeriodoAte
        '
        Me.lblPeriodoAte.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPeriodoAte.AutoSize = True
        Me.lblPeriodoAte.Location = New System.Drawing.Point(139, 8)
        Me.lblPeriodoAte.Name = "lblPeriodoAte"
        Me.lblPeriodoAte.Size = New System.Drawing.Size(26, 13)
        Me.lblPeriodoAte.TabIndex = 2
        Me.lblPeriodoAte.Text = "até"
        '
        'dtpDe
        '
        Me.dtpDe.CustomFormat = "dd/MM/yyyy"
        Me.dtpDe.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpDe.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDe.Location = New System.Drawing.Point(34, 3)
        Me.dtpDe.Name = "dtpDe"
        Me.dtpDe.Size = New System.Drawing.Size(94, 21)
        Me.dtpDe.TabIndex = 3
        '
        'dtpAte
        '
        Me.dtpAte.CustomFormat = "dd/MM/yyyy"
        Me.dtpAte.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpAte.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAte.Location = New System.Drawing.Point(171, 3)
        Me.dtpAte.Name = "dtpAte"
        Me.dtpAte.Size = New System.Drawing.Size(94, 21)
        Me.dtpAte.TabIndex = 4
        '
        'pnlFooter
        '
        Me.tlpPrincipal.SetColumnSpan(Me.pnlFooter, 2)
        Me.pnlFooter.Controls.Add(Me.chkAgrupar)
        Me.pnlFooter.Controls.Add(Me.btnImprimir)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFooter.Location = New System.Drawing.Point(3, 59)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(535, 25)
        Me.pnlFooter.TabIndex = 44
        '
        'btnImprimir
        '
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnImprimir.Location = New System.Drawing.Point(462, 0)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(73, 25)
        Me.btnImprimir.TabIndex = 0
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'grpTipos
        '
        Me.grpTipos.Controls.Add(Me.tlp_Grupos)
        Me.grpTipos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpTipos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpTipos.Location = New System.Drawing.Point(289, 3)
        Me.grpTipos.Name = "grpTipos"
        Me.grpTipos.Size = New System.Drawing.Size(249, 50)
        Me.grpTipos.TabIndex = 42
        Me.grpTipos.TabStop = False
        Me.grpTipos.Text = "Tipos"
        '
        'tlp_Grupos
        '
        Me.tlp_Grupos.ColumnCount = 3
        Me.tlp_Grupos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Grupos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Grupos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Grupos.Controls.Add(Me.rdbEmAberto, 2, 0)
        Me.tlp_Grupos.Controls.Add(Me.rdbFaturado, 0, 0)
        Me.tlp_Grupos.Controls.Add(Me.rdbArrecadado, 1, 0)
        Me.tlp_Grupos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Grupos.Location = New System.Drawing.Point(3, 17)
        Me.tlp_Grupos.Name = "tlp_Grupos"
        Me.tlp_Grupos.RowCount = 1
        Me.tlp_Grupos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Grupos.Size = New System.Drawing.Size(243, 30)
        Me.tlp_Grupos.TabIndex = 0
        '
        'rdbEmAberto
        '
        Me.rdbEmAberto.AutoSize = True
        Me.rdbEmAberto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdbEmAberto.Enabled = False
        Me.rdbEmAberto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbEmAberto.Location = New System.Drawing.Point(165, 3)
        Me.rdbEmAberto.Name = "rdbEmAberto"
        Me.rdbEmAberto.Size = New System.Drawing.Size(75, 24)
        Me.rdbEmAberto.TabIndex = 2
        Me.rdbEmAberto.Text = "Em Aberto"
        Me.rdbEmAberto.UseVisualStyleBackColor = True
        '
        'rdbFaturado
        '
        Me.rdbFaturado.AutoSize = True
        Me.rdbFaturado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdbFaturado.Enabled = False
        Me.rdbFaturado.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbFaturado.Location = New System.Drawing.Point(3, 3)
        Me.rdbFaturado.Name = "rdbFaturado"
        Me.rdbFaturado.Size = New System.Drawing.Size(69, 24)
        Me.rdbFaturado.TabIndex = 0
        Me.rdbFaturado.Text = "Faturado"
        Me.rdbFaturado.UseVisualStyleBackColor = True
        '
        'rdbArrecadado
        '
        Me.rdbArrecadado.AutoSize = True
        Me.rdbArrecadado.Checked = True
        Me.rdbArrecadado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdbArrecadado.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbArrecadado.Location = New System.Drawing.Point(78, 3)
        Me.rdbArrecadado.Name = "rdbArrecadado"
        Me.rdbArrecadado.Size = New System.Drawing.Size(81, 24)
        Me.rdbArrecadado.TabIndex = 1
        Me.rdbArrecadado.TabStop = True
        Me.rdbArrecadado.Text = "Arrecadado"
        Me.rdbArrecadado.UseVisualStyleBackColor = True
        '
        'chkAgrupar
        '
        Me.chkAgrupar.AutoSize = True
        Me.chkAgrupar.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAgrupar.Location = New System.Drawing.Point(0, 0)
        Me.chkAgrupar.Name = "chkAgrupar"
        Me.chkAgrupar.Size = New System.Drawing.Size(177, 25)
        Me.chkAgrupar.TabIndex = 1
        Me.chkAgrupar.Text = "Agrupar Valores por Consumidor"
        Me.chkAgrupar.UseVisualStyleBackColor = True
        '
        'frmRelRetencoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 181)
        Me.Controls.Add(Me.grpPrincipal)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRelRetencoes"
        Me.Text = "Relatório de Retenções"
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.grpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.grpPeriodo.ResumeLayout(False)
        Me.tlpPeriodo.ResumeLayout(False)
        Me.tlpPeriodo.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.grpTipos.ResumeLayout(False)
        Me.tlp_Grupos.ResumeLayout(False)
        Me.tlp_Grupos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpPrincipal As dalmera.UI.Desktop.RoundRectGroupBox
    Friend WithEvents tlpPrincipal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpPeriodo As System.Windows.Forms.GroupBox
    Friend WithEvents tlpPeriodo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblPeriodoDe As System.Windows.Forms.Label
    Friend WithEvents lblPeriodoAte As System.Windows.Forms.Label
    Friend WithEvents dtpDe As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAte As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents grpTipos As System.Windows.Forms.GroupBox
    Friend WithEvents tlp_Grupos As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rdbEmAberto As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFaturado As System.Windows.Forms.RadioButton
    Friend WithEvents rdbArrecadado As System.Windows.Forms.RadioButton
    Friend WithEvents chkAgrupar As CheckBox
End Class
