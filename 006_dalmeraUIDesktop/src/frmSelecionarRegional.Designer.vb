<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelecionarRegional
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelecionarRegional))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Me.imgListRegional = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btSelecionar = New System.Windows.Forms.ToolStripButton()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.lvwEmpresas = New System.Windows.Forms.ListView()
        Me.imgListEmpresa = New System.Windows.Forms.ImageList(Me.components)
        Me.gbEmpresas = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1.SuspendLayout()
        Me.gbEmpresas.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgListRegional
        '
        Me.imgListRegional.ImageStream = CType(resources.GetObject("imgListRegional.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListRegional.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListRegional.Images.SetKeyName(0, "next.png")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSelecionar, Me.btFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(521, 54)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btSelecionar
        '
        Me.btSelecionar.AccessibleName = ""
        Me.btSelecionar.Image = CType(resources.GetObject("btSelecionar.Image"), System.Drawing.Image)
        Me.btSelecionar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSelecionar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSelecionar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSelecionar.Name = "btSelecionar"
        Me.btSelecionar.Size = New System.Drawing.Size(65, 51)
        Me.btSelecionar.Text = "S&elecionar"
        Me.btSelecionar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSelecionar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btFechar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lvwEmpresas
        '
        Me.lvwEmpresas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEmpresas.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwEmpresas.HideSelection = False
        Me.lvwEmpresas.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8})
        Me.lvwEmpresas.LargeImageList = Me.imgListEmpresa
        Me.lvwEmpresas.Location = New System.Drawing.Point(18, 22)
        Me.lvwEmpresas.MultiSelect = False
        Me.lvwEmpresas.Name = "lvwEmpresas"
        Me.lvwEmpresas.Size = New System.Drawing.Size(461, 167)
        Me.lvwEmpresas.TabIndex = 2
        Me.lvwEmpresas.UseCompatibleStateImageBehavior = False
        '
        'imgListEmpresa
        '
        Me.imgListEmpresa.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgListEmpresa.ImageSize = New System.Drawing.Size(48, 48)
        Me.imgListEmpresa.TransparentColor = System.Drawing.Color.Transparent
        '
        'gbEmpresas
        '
        Me.gbEmpresas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbEmpresas.Controls.Add(Me.lvwEmpresas)
        Me.gbEmpresas.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbEmpresas.Location = New System.Drawing.Point(12, 57)
        Me.gbEmpresas.Name = "gbEmpresas"
        Me.gbEmpresas.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.gbEmpresas.Size = New System.Drawing.Size(497, 199)
        Me.gbEmpresas.TabIndex = 3
        Me.gbEmpresas.TabStop = False
        Me.gbEmpresas.Text = "Empresas"
        '
        'frmSelecionarRegional
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbEmpresas)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSelecionarRegional"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleção de Empresa"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbEmpresas.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btSelecionar As ToolStripButton
    Friend WithEvents btFechar As ToolStripButton
    Friend WithEvents lvwEmpresas As ListView
    Friend WithEvents imgListEmpresa As ImageList
    Friend WithEvents imgListRegional As ImageList
    Friend WithEvents gbEmpresas As GroupBox
End Class
