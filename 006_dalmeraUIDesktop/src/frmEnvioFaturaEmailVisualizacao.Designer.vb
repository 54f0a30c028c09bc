<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvioFaturaEmailVisualizacao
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioFaturaEmailVisualizacao))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.RoundRectGroupBox1 = New RoundRectGroupBox()
        Me.tlpDetalhes = New System.Windows.Forms.TableLayoutPanel()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.dgvEnvios = New System.Windows.Forms.DataGridView()
        Me.lblNumParcela = New System.Windows.Forms.Label()
        Me.txtFatura = New System.Windows.Forms.TextBox()
        Me.lblCodigoParcelamento = New System.Windows.Forms.Label()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.tlpDetalhes.SuspendLayout()
        CType(Me.dgvEnvios, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.panelHeader.Size = New System.Drawing.Size(484, 57)
        Me.panelHeader.TabIndex = 33
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.email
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
        Me.lblHeader.Size = New System.Drawing.Size(236, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Visualização de Envios"
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.tlpDetalhes)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(460, 336)
        Me.RoundRectGroupBox1.TabIndex = 34
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'tlpDetalhes
        '
        Me.tlpDetalhes.ColumnCount = 2
        Me.tlpDetalhes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDetalhes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDetalhes.Controls.Add(Me.txtMesAno, 1, 1)
        Me.tlpDetalhes.Controls.Add(Me.dgvEnvios, 0, 2)
        Me.tlpDetalhes.Controls.Add(Me.lblNumParcela, 0, 1)
        Me.tlpDetalhes.Controls.Add(Me.txtFatura, 1, 0)
        Me.tlpDetalhes.Controls.Add(Me.lblCodigoParcelamento, 0, 0)
        Me.tlpDetalhes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDetalhes.Location = New System.Drawing.Point(3, 16)
        Me.tlpDetalhes.Name = "tlpDetalhes"
        Me.tlpDetalhes.RowCount = 3
        Me.tlpDetalhes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDetalhes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDetalhes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDetalhes.Size = New System.Drawing.Size(454, 317)
        Me.tlpDetalhes.TabIndex = 20
        '
        'txtMesAno
        '
        Me.txtMesAno.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMesAno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMesAno.Enabled = False
        Me.txtMesAno.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.txtMesAno.Location = New System.Drawing.Point(91, 36)
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.ReadOnly = True
        Me.txtMesAno.Size = New System.Drawing.Size(360, 27)
        Me.txtMesAno.TabIndex = 3
        '
        'dgvEnvios
        '
        Me.dgvEnvios.AllowUserToAddRows = False
        Me.dgvEnvios.AllowUserToDeleteRows = False
        Me.dgvEnvios.AllowUserToResizeRows = False
        Me.dgvEnvios.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvEnvios.BackgroundColor = System.Drawing.Color.White
        Me.dgvEnvios.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvEnvios.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvEnvios.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEnvios.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvEnvios.ColumnHeadersHeight = 50
        Me.dgvEnvios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tlpDetalhes.SetColumnSpan(Me.dgvEnvios, 2)
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEnvios.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvEnvios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvEnvios.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvEnvios.EnableHeadersVisualStyles = False
        Me.dgvEnvios.GridColor = System.Drawing.Color.Black
        Me.dgvEnvios.Location = New System.Drawing.Point(3, 69)
        Me.dgvEnvios.MultiSelect = False
        Me.dgvEnvios.Name = "dgvEnvios"
        Me.dgvEnvios.ReadOnly = True
        Me.dgvEnvios.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEnvios.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvEnvios.RowHeadersVisible = False
        Me.dgvEnvios.RowHeadersWidth = 50
        Me.dgvEnvios.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvEnvios.RowTemplate.Height = 50
        Me.dgvEnvios.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEnvios.Size = New System.Drawing.Size(448, 245)
        Me.dgvEnvios.TabIndex = 1
        '
        'lblNumParcela
        '
        Me.lblNumParcela.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNumParcela.AutoSize = True
        Me.lblNumParcela.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.lblNumParcela.Location = New System.Drawing.Point(3, 39)
        Me.lblNumParcela.Name = "lblNumParcela"
        Me.lblNumParcela.Size = New System.Drawing.Size(82, 20)
        Me.lblNumParcela.TabIndex = 2
        Me.lblNumParcela.Text = "{Mês/Ano}:"
        '
        'txtFatura
        '
        Me.txtFatura.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFatura.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFatura.Enabled = False
        Me.txtFatura.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.txtFatura.Location = New System.Drawing.Point(91, 3)
        Me.txtFatura.Name = "txtFatura"
        Me.txtFatura.ReadOnly = True
        Me.txtFatura.Size = New System.Drawing.Size(360, 27)
        Me.txtFatura.TabIndex = 1
        '
        'lblCodigoParcelamento
        '
        Me.lblCodigoParcelamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCodigoParcelamento.AutoSize = True
        Me.lblCodigoParcelamento.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.lblCodigoParcelamento.Location = New System.Drawing.Point(13, 6)
        Me.lblCodigoParcelamento.Name = "lblCodigoParcelamento"
        Me.lblCodigoParcelamento.Size = New System.Drawing.Size(62, 20)
        Me.lblCodigoParcelamento.TabIndex = 0
        Me.lblCodigoParcelamento.Text = "{Fatura}:"
        '
        'frmEnvioFaturaEmailVisualizao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 411)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(500, 450)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 450)
        Me.Name = "frmEnvioFaturaEmailVisualizao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualização de Envios"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.tlpDetalhes.ResumeLayout(False)
        Me.tlpDetalhes.PerformLayout()
        CType(Me.dgvEnvios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents RoundRectGroupBox1 As RoundRectGroupBox
    Friend WithEvents tlpDetalhes As TableLayoutPanel
    Friend WithEvents txtMesAno As TextBox
    Friend WithEvents dgvEnvios As DataGridView
    Friend WithEvents lblNumParcela As Label
    Friend WithEvents txtFatura As TextBox
    Friend WithEvents lblCodigoParcelamento As Label
End Class
