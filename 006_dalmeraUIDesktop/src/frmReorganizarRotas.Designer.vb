<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReorganizarRotas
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReorganizarRotas))
        Me.RoundRectGroupBox1 = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvDados = New System.Windows.Forms.DataGridView()
        Me.tlpLinha3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProcessar = New System.Windows.Forms.Button()
        Me.btnReordenar = New System.Windows.Forms.Button()
        Me.tlpLinha1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpRota = New System.Windows.Forms.GroupBox()
        Me.cmbRotas = New System.Windows.Forms.ComboBox()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        CType(Me.dgvDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpLinha3.SuspendLayout()
        Me.tlpLinha1.SuspendLayout()
        Me.grpRota.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.RoundRectGroupBox1.Controls.Add(Me.tlpPrincipal)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(760, 486)
        Me.RoundRectGroupBox1.TabIndex = 39
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.BackColor = System.Drawing.Color.Transparent
        Me.tlpPrincipal.ColumnCount = 1
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.dgvDados, 0, 1)
        Me.tlpPrincipal.Controls.Add(Me.tlpLinha3, 0, 2)
        Me.tlpPrincipal.Controls.Add(Me.tlpLinha1, 0, 0)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 13)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 3
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.Size = New System.Drawing.Size(754, 470)
        Me.tlpPrincipal.TabIndex = 14
        '
        'dgvDados
        '
        Me.dgvDados.AllowUserToAddRows = False
        Me.dgvDados.AllowUserToDeleteRows = False
        Me.dgvDados.AllowUserToResizeRows = False
        Me.dgvDados.BackgroundColor = System.Drawing.Color.White
        Me.dgvDados.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvDados.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDados.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDados.ColumnHeadersHeight = 50
        Me.dgvDados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDados.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDados.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvDados.EnableHeadersVisualStyles = False
        Me.dgvDados.GridColor = System.Drawing.Color.Black
        Me.dgvDados.Location = New System.Drawing.Point(3, 59)
        Me.dgvDados.MultiSelect = False
        Me.dgvDados.Name = "dgvDados"
        Me.dgvDados.ReadOnly = True
        Me.dgvDados.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDados.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvDados.RowHeadersVisible = False
        Me.dgvDados.RowHeadersWidth = 50
        Me.dgvDados.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDados.RowTemplate.Height = 50
        Me.dgvDados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDados.Size = New System.Drawing.Size(748, 370)
        Me.dgvDados.TabIndex = 1
        '
        'tlpLinha3
        '
        Me.tlpLinha3.BackColor = System.Drawing.Color.Transparent
        Me.tlpLinha3.ColumnCount = 3
        Me.tlpLinha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLinha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpLinha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpLinha3.Controls.Add(Me.btnProcessar, 2, 0)
        Me.tlpLinha3.Controls.Add(Me.btnReordenar, 1, 0)
        Me.tlpLinha3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLinha3.Location = New System.Drawing.Point(3, 435)
        Me.tlpLinha3.Name = "tlpLinha3"
        Me.tlpLinha3.RowCount = 1
        Me.tlpLinha3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLinha3.Size = New System.Drawing.Size(748, 32)
        Me.tlpLinha3.TabIndex = 15
        '
        'btnProcessar
        '
        Me.btnProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.btnProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnProcessar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProcessar.Location = New System.Drawing.Point(672, 3)
        Me.btnProcessar.Name = "btnProcessar"
        Me.btnProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnProcessar.Size = New System.Drawing.Size(73, 25)
        Me.btnProcessar.TabIndex = 4
        Me.btnProcessar.Text = "&Processar"
        Me.btnProcessar.UseVisualStyleBackColor = False
        '
        'btnReordenar
        '
        Me.btnReordenar.BackColor = System.Drawing.SystemColors.Control
        Me.btnReordenar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnReordenar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnReordenar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReordenar.Location = New System.Drawing.Point(593, 3)
        Me.btnReordenar.Name = "btnReordenar"
        Me.btnReordenar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReordenar.Size = New System.Drawing.Size(73, 25)
        Me.btnReordenar.TabIndex = 13
        Me.btnReordenar.Text = "&Reordenar"
        Me.btnReordenar.UseVisualStyleBackColor = False
        '
        'tlpLinha1
        '
        Me.tlpLinha1.ColumnCount = 2
        Me.tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpLinha1.Controls.Add(Me.grpRota, 0, 0)
        Me.tlpLinha1.Controls.Add(Me.btnBuscar, 1, 0)
        Me.tlpLinha1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLinha1.Location = New System.Drawing.Point(3, 3)
        Me.tlpLinha1.Name = "tlpLinha1"
        Me.tlpLinha1.RowCount = 1
        Me.tlpLinha1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLinha1.Size = New System.Drawing.Size(748, 50)
        Me.tlpLinha1.TabIndex = 0
        '
        'grpRota
        '
        Me.grpRota.Controls.Add(Me.cmbRotas)
        Me.grpRota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRota.Location = New System.Drawing.Point(3, 3)
        Me.grpRota.Name = "grpRota"
        Me.grpRota.Size = New System.Drawing.Size(663, 44)
        Me.grpRota.TabIndex = 3
        Me.grpRota.TabStop = False
        Me.grpRota.Text = "Rotas"
        '
        'cmbRotas
        '
        Me.cmbRotas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRotas.BackColor = System.Drawing.SystemColors.Control
        Me.cmbRotas.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRotas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRotas.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRotas.Location = New System.Drawing.Point(6, 17)
        Me.cmbRotas.Name = "cmbRotas"
        Me.cmbRotas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRotas.Size = New System.Drawing.Size(651, 21)
        Me.cmbRotas.TabIndex = 1
        '
        'btnBuscar
        '
        Me.btnBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.btnBuscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBuscar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBuscar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscar.Location = New System.Drawing.Point(672, 3)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBuscar.Size = New System.Drawing.Size(73, 44)
        Me.btnBuscar.TabIndex = 2
        Me.btnBuscar.Text = "&Buscar"
        Me.btnBuscar.UseVisualStyleBackColor = False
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
        Me.panelHeader.Size = New System.Drawing.Size(784, 57)
        Me.panelHeader.TabIndex = 38
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.reorganizar_rota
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
        Me.lblHeader.Size = New System.Drawing.Size(189, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Reorganizar Rotas"
        '
        'frmReorganizarRotas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReorganizarRotas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reorganizar Rotas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        CType(Me.dgvDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpLinha3.ResumeLayout(False)
        Me.tlpLinha1.ResumeLayout(False)
        Me.grpRota.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundRectGroupBox1 As RoundRectGroupBox
    Friend WithEvents tlpPrincipal As TableLayoutPanel
    Friend WithEvents dgvDados As DataGridView
    Friend WithEvents tlpLinha3 As TableLayoutPanel
    Public WithEvents btnProcessar As Button
    Public WithEvents btnReordenar As Button
    Friend WithEvents tlpLinha1 As TableLayoutPanel
    Public WithEvents cmbRotas As ComboBox
    Public WithEvents btnBuscar As Button
    Friend WithEvents panelHeader As FlowLayoutPanel
    Friend WithEvents pbxHeader As PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents grpRota As GroupBox
End Class
