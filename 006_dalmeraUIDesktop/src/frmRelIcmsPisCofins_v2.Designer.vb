<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelIcmsPisCofins_v2
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelIcmsPisCofins_v2))
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.chkPisCofins = New System.Windows.Forms.CheckBox()
        Me.lblReferencia = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.grpPrincipal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.dtpReferencia = New dalmera.UI.Desktop.dtpAnoMes()
        Me.btnExportar = New System.Windows.Forms.Button()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrincipal.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnImprimir
        '
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnImprimir.Location = New System.Drawing.Point(273, 0)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(55, 33)
        Me.btnImprimir.TabIndex = 0
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'chkPisCofins
        '
        Me.chkPisCofins.AutoSize = True
        Me.chkPisCofins.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkPisCofins.Location = New System.Drawing.Point(0, 0)
        Me.chkPisCofins.Name = "chkPisCofins"
        Me.chkPisCofins.Size = New System.Drawing.Size(160, 33)
        Me.chkPisCofins.TabIndex = 45
        Me.chkPisCofins.Text = "Com Base Pis/Cofins s/Icms"
        Me.chkPisCofins.UseVisualStyleBackColor = True
        '
        'lblReferencia
        '
        Me.lblReferencia.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblReferencia.AutoSize = True
        Me.lblReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferencia.Location = New System.Drawing.Point(3, 6)
        Me.lblReferencia.Name = "lblReferencia"
        Me.lblReferencia.Size = New System.Drawing.Size(73, 13)
        Me.lblReferencia.TabIndex = 0
        Me.lblReferencia.Text = "Referência:"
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
        Me.panelHeader.Size = New System.Drawing.Size(364, 57)
        Me.panelHeader.TabIndex = 42
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.report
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
        Me.lblHeader.Size = New System.Drawing.Size(276, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Relatório Icms, Pis e Cofins"
        '
        'grpPrincipal
        '
        Me.grpPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrincipal.Controls.Add(Me.tlpPrincipal)
        Me.grpPrincipal.Location = New System.Drawing.Point(12, 63)
        Me.grpPrincipal.Name = "grpPrincipal"
        Me.grpPrincipal.Size = New System.Drawing.Size(340, 84)
        Me.grpPrincipal.TabIndex = 46
        Me.grpPrincipal.TabStop = False
        Me.grpPrincipal.Text = "RoundRectGroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 2
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.pnlFooter, 0, 1)
        Me.tlpPrincipal.Controls.Add(Me.lblReferencia, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.dtpReferencia, 1, 0)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 16)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 2
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Size = New System.Drawing.Size(334, 65)
        Me.tlpPrincipal.TabIndex = 0
        '
        'pnlFooter
        '
        Me.tlpPrincipal.SetColumnSpan(Me.pnlFooter, 2)
        Me.pnlFooter.Controls.Add(Me.btnExportar)
        Me.pnlFooter.Controls.Add(Me.btnImprimir)
        Me.pnlFooter.Controls.Add(Me.chkPisCofins)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFooter.Location = New System.Drawing.Point(3, 29)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(328, 33)
        Me.pnlFooter.TabIndex = 0
        '
        'dtpReferencia
        '
        Me.dtpReferencia.Location = New System.Drawing.Point(82, 3)
        Me.dtpReferencia.Name = "dtpReferencia"
        Me.dtpReferencia.Size = New System.Drawing.Size(72, 20)
        Me.dtpReferencia.TabIndex = 1
        '
        'btnExportar
        '
        Me.btnExportar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExportar.Location = New System.Drawing.Point(218, 0)
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(55, 33)
        Me.btnExportar.TabIndex = 46
        Me.btnExportar.Text = "Exportar"
        Me.btnExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnExportar.UseVisualStyleBackColor = True
        '
        'frmRelIcmsPisCofins_v2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 159)
        Me.Controls.Add(Me.grpPrincipal)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRelIcmsPisCofins"
        Me.Text = "Relatório Icms Pis e Cofins"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnImprimir As Button
    Friend WithEvents lblReferencia As Label
    Friend WithEvents chkPisCofins As CheckBox
    Friend WithEvents panelHeader As FlowLayoutPanel
    Friend WithEvents pbxHeader As PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents grpPrincipal As RoundRectGroupBox
    Friend WithEvents tlpPrincipal As TableLayoutPanel
    Friend WithEvents pnlFooter As Panel
    Friend WithEvents btnExportar As Button
    Friend WithEvents dtpReferencia As dtpAnoMes
End Class
