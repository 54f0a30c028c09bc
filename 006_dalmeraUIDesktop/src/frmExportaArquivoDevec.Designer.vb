<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportaArquivoDevec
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportaArquivoDevec))
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btExportar = New System.Windows.Forms.Button()
        Me.btSalvarEm = New System.Windows.Forms.Button()
        Me.txtPasta = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.folderBD = New System.Windows.Forms.FolderBrowserDialog()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeader.BackColor = System.Drawing.SystemColors.Control
        Me.panelHeader.BackgroundImage = CType(resources.GetObject("panelHeader.BackgroundImage"), System.Drawing.Image)
        Me.panelHeader.Controls.Add(Me.pbxHeader)
        Me.panelHeader.Controls.Add(Me.lblHeader)
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(611, 76)
        Me.panelHeader.TabIndex = 36
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.report
        Me.pbxHeader.InitialImage = Nothing
        Me.pbxHeader.Location = New System.Drawing.Point(3, 3)
        Me.pbxHeader.Name = "pbxHeader"
        Me.pbxHeader.Size = New System.Drawing.Size(82, 60)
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
        Me.lblHeader.Location = New System.Drawing.Point(91, 20)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(281, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Exportação Arquivo DEVEC"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpMesAno)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btFechar)
        Me.GroupBox1.Controls.Add(Me.btExportar)
        Me.GroupBox1.Controls.Add(Me.btSalvarEm)
        Me.GroupBox1.Controls.Add(Me.txtPasta)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 82)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(587, 120)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parâmetros"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(84, 22)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(85, 23)
        Me.dtpMesAno.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Mês/Ano:"
        '
        'btFechar
        '
        Me.btFechar.Location = New System.Drawing.Point(482, 82)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(87, 23)
        Me.btFechar.TabIndex = 4
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btExportar
        '
        Me.btExportar.Location = New System.Drawing.Point(389, 80)
        Me.btExportar.Name = "btExportar"
        Me.btExportar.Size = New System.Drawing.Size(87, 27)
        Me.btExportar.TabIndex = 3
        Me.btExportar.Text = "&Exportar"
        Me.btExportar.UseVisualStyleBackColor = True
        '
        'btSalvarEm
        '
        Me.btSalvarEm.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.search1
        Me.btSalvarEm.Location = New System.Drawing.Point(542, 49)
        Me.btSalvarEm.Name = "btSalvarEm"
        Me.btSalvarEm.Size = New System.Drawing.Size(27, 27)
        Me.btSalvarEm.TabIndex = 2
        Me.btSalvarEm.UseVisualStyleBackColor = True
        '
        'txtPasta
        '
        Me.txtPasta.Location = New System.Drawing.Point(84, 51)
        Me.txtPasta.Name = "txtPasta"
        Me.txtPasta.ReadOnly = True
        Me.txtPasta.Size = New System.Drawing.Size(452, 23)
        Me.txtPasta.TabIndex = 1
        Me.txtPasta.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Salvar em:"
        '
        'frmExportaArquivoDevec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 214)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmExportaArquivoDevec"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exportar Arquivo DEVEC"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbxHeader As PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents panelHeader As FlowLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btFechar As Button
    Friend WithEvents btExportar As Button
    Friend WithEvents btSalvarEm As Button
    Friend WithEvents txtPasta As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents folderBD As FolderBrowserDialog
    Friend WithEvents dtpMesAno As DateTimePicker
    Friend WithEvents Label2 As Label
End Class
