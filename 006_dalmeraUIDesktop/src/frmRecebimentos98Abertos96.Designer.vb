<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecebimentos98Abertos96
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecebimentos98Abertos96))
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.RoundRectGroupBox1 = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpPeriodo = New System.Windows.Forms.GroupBox()
        Me.tlp_MesAno = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDe = New System.Windows.Forms.Label()
        Me.lblAte = New System.Windows.Forms.Label()
        Me.dtpDe = New System.Windows.Forms.DateTimePicker()
        Me.dtpAte = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnExportar = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.grpGrupos = New System.Windows.Forms.GroupBox()
        Me.tlp_Grupos = New System.Windows.Forms.TableLayoutPanel()
        Me.rdbGrupoB = New System.Windows.Forms.RadioButton()
        Me.rdbGrupoAB = New System.Windows.Forms.RadioButton()
        Me.rdbGrupoA = New System.Windows.Forms.RadioButton()
        Me.chkNotTemporary = New System.Windows.Forms.CheckBox()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpPeriodo.SuspendLayout()
        Me.tlp_MesAno.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpGrupos.SuspendLayout()
        Me.tlp_Grupos.SuspendLayout()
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
        Me.panelHeader.Size = New System.Drawing.Size(564, 57)
        Me.panelHeader.TabIndex = 35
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
        Me.lblHeader.Size = New System.Drawing.Size(135, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Arrecadação"
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(540, 110)
        Me.RoundRectGroupBox1.TabIndex = 36
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.grpPeriodo, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.grpGrupos, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(534, 91)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'grpPeriodo
        '
        Me.grpPeriodo.Controls.Add(Me.tlp_MesAno)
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
        'tlp_MesAno
        '
        Me.tlp_MesAno.ColumnCount = 4
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_MesAno.Controls.Add(Me.lblDe, 0, 0)
        Me.tlp_MesAno.Controls.Add(Me.lblAte, 2, 0)
        Me.tlp_MesAno.Controls.Add(Me.dtpDe, 1, 0)
        Me.tlp_MesAno.Controls.Add(Me.dtpAte, 3, 0)
        Me.tlp_MesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_MesAno.Location = New System.Drawing.Point(3, 17)
        Me.tlp_MesAno.Name = "tlp_MesAno"
        Me.tlp_MesAno.RowCount = 1
        Me.tlp_MesAno.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_MesAno.Size = New System.Drawing.Size(274, 30)
        Me.tlp_MesAno.TabIndex = 35
        '
        'lblDe
        '
        Me.lblDe.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDe.AutoSize = True
        Me.lblDe.Location = New System.Drawing.Point(3, 8)
        Me.lblDe.Name = "lblDe"
        Me.lblDe.Size = New System.Drawing.Size(25, 13)
        Me.lblDe.TabIndex = 0
        Me.lblDe.Text = "De:"
        '
        'lblAte
        '
        Me.lblAte.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAte.AutoSize = True
        Me.lblAte.Location = New System.Drawing.Point(139, 8)
        Me.lblAte.Name = "lblAte"
        Me.lblAte.Size = New System.Drawing.Size(26, 13)
        Me.lblAte.TabIndex = 2
        Me.lblAte.Text = "até"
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
        'Panel1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.btnExportar)
        Me.Panel1.Controls.Add(Me.btnImprimir)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(528, 29)
        Me.Panel1.TabIndex = 44
        '
        'btnExportar
        '
        Me.btnExportar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExportar.Location = New System.Drawing.Point(376, 0)
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(79, 29)
        Me.btnExportar.TabIndex = 1
        Me.btnExportar.Text = "Exportar"
        Me.btnExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnExportar.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnImprimir.Location = New System.Drawing.Point(455, 0)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(73, 29)
        Me.btnImprimir.TabIndex = 0
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'grpGrupos
        '
        Me.grpGrupos.Controls.Add(Me.tlp_Grupos)
        Me.grpGrupos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpGrupos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpGrupos.Location = New System.Drawing.Point(289, 3)
        Me.grpGrupos.Name = "grpGrupos"
        Me.grpGrupos.Size = New System.Drawing.Size(242, 50)
        Me.grpGrupos.TabIndex = 42
        Me.grpGrupos.TabStop = False
        Me.grpGrupos.Text = "Grupos"
        '
        'tlp_Grupos
        '
        Me.tlp_Grupos.ColumnCount = 3
        Me.tlp_Grupos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Grupos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Grupos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Grupos.Controls.Add(Me.rdbGrupoB, 2, 0)
        Me.tlp_Grupos.Controls.Add(Me.rdbGrupoAB, 0, 0)
        Me.tlp_Grupos.Controls.Add(Me.rdbGrupoA, 1, 0)
        Me.tlp_Grupos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Grupos.Location = New System.Drawing.Point(3, 17)
        Me.tlp_Grupos.Name = "tlp_Grupos"
        Me.tlp_Grupos.RowCount = 1
        Me.tlp_Grupos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Grupos.Size = New System.Drawing.Size(236, 30)
        Me.tlp_Grupos.TabIndex = 0
        '
        'rdbGrupoB
        '
        Me.rdbGrupoB.AutoSize = True
        Me.rdbGrupoB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdbGrupoB.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbGrupoB.Location = New System.Drawing.Point(171, 3)
        Me.rdbGrupoB.Name = "rdbGrupoB"
        Me.rdbGrupoB.Size = New System.Drawing.Size(63, 24)
        Me.rdbGrupoB.TabIndex = 2
        Me.rdbGrupoB.Text = "Grupo B"
        Me.rdbGrupoB.UseVisualStyleBackColor = True
        '
        'rdbGrupoAB
        '
        Me.rdbGrupoAB.AutoSize = True
        Me.rdbGrupoAB.Checked = True
        Me.rdbGrupoAB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdbGrupoAB.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbGrupoAB.Location = New System.Drawing.Point(3, 3)
        Me.rdbGrupoAB.Name = "rdbGrupoAB"
        Me.rdbGrupoAB.Size = New System.Drawing.Size(92, 24)
        Me.rdbGrupoAB.TabIndex = 0
        Me.rdbGrupoAB.TabStop = True
        Me.rdbGrupoAB.Text = "Grupo (A + B)"
        Me.rdbGrupoAB.UseVisualStyleBackColor = True
        '
        'rdbGrupoA
        '
        Me.rdbGrupoA.AutoSize = True
        Me.rdbGrupoA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdbGrupoA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbGrupoA.Location = New System.Drawing.Point(101, 3)
        Me.rdbGrupoA.Name = "rdbGrupoA"
        Me.rdbGrupoA.Size = New System.Drawing.Size(64, 24)
        Me.rdbGrupoA.TabIndex = 1
        Me.rdbGrupoA.Text = "Grupo A"
        Me.rdbGrupoA.UseVisualStyleBackColor = True
        '
        'chkNotTemporary
        '
        Me.chkNotTemporary.AutoSize = True
        Me.chkNotTemporary.BackColor = System.Drawing.Color.Transparent
        Me.chkNotTemporary.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkNotTemporary.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.chkNotTemporary.Location = New System.Drawing.Point(0, 174)
        Me.chkNotTemporary.Name = "chkNotTemporary"
        Me.chkNotTemporary.Size = New System.Drawing.Size(564, 17)
        Me.chkNotTemporary.TabIndex = 37
        Me.chkNotTemporary.Text = "CRIAR TABELAS NÃO TEMPORARIAS PARA VALIDAÇÃO"
        Me.chkNotTemporary.UseVisualStyleBackColor = False
        '
        'frmRecebimentos98Abertos96
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 191)
        Me.Controls.Add(Me.chkNotTemporary)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(580, 230)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(580, 230)
        Me.Name = "frmRecebimentos98Abertos96"
        Me.Text = "Relatório de Recebimentos no Periodo - 9.8"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.grpPeriodo.ResumeLayout(False)
        Me.tlp_MesAno.ResumeLayout(False)
        Me.tlp_MesAno.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grpGrupos.ResumeLayout(False)
        Me.tlp_Grupos.ResumeLayout(False)
        Me.tlp_Grupos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents RoundRectGroupBox1 As dalmera.UI.Desktop.RoundRectGroupBox
    Friend WithEvents grpPeriodo As System.Windows.Forms.GroupBox
    Friend WithEvents tlp_MesAno As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDe As System.Windows.Forms.Label
    Friend WithEvents lblAte As System.Windows.Forms.Label
    Friend WithEvents dtpDe As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAte As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpGrupos As System.Windows.Forms.GroupBox
    Friend WithEvents rdbGrupoB As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGrupoA As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGrupoAB As System.Windows.Forms.RadioButton
    Friend WithEvents tlp_Grupos As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnExportar As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkNotTemporary As System.Windows.Forms.CheckBox
End Class
