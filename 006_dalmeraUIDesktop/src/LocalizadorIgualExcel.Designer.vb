<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocalizadorIgualExcel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LocalizadorIgualExcel))
        Me.tlp = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProximo = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAnterior = New System.Windows.Forms.Button()
        Me.txtLocalizar = New System.Windows.Forms.TextBox()
        Me.lblLocalizar = New System.Windows.Forms.Label()
        Me.tlp.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlp
        '
        Me.tlp.ColumnCount = 4
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp.Controls.Add(Me.btnProximo, 3, 0)
        Me.tlp.Controls.Add(Me.btnAnterior, 2, 0)
        Me.tlp.Controls.Add(Me.txtLocalizar, 1, 0)
        Me.tlp.Controls.Add(Me.lblLocalizar, 0, 0)
        Me.tlp.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlp.Location = New System.Drawing.Point(0, 0)
        Me.tlp.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp.Name = "tlp"
        Me.tlp.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.tlp.RowCount = 1
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp.Size = New System.Drawing.Size(334, 30)
        Me.tlp.TabIndex = 11
        '
        'btnProximo
        '
        Me.btnProximo.FlatAppearance.BorderSize = 0
        Me.btnProximo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProximo.ImageKey = "LocalizarProxima.png"
        Me.btnProximo.ImageList = Me.ImageList
        Me.btnProximo.Location = New System.Drawing.Point(309, 6)
        Me.btnProximo.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnProximo.Name = "btnProximo"
        Me.btnProximo.Size = New System.Drawing.Size(25, 18)
        Me.btnProximo.TabIndex = 3
        Me.btnProximo.UseVisualStyleBackColor = True
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "LocalizarAnterior.png")
        Me.ImageList.Images.SetKeyName(1, "LocalizarProxima.png")
        '
        'btnAnterior
        '
        Me.btnAnterior.FlatAppearance.BorderSize = 0
        Me.btnAnterior.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnterior.ImageKey = "LocalizarAnterior.png"
        Me.btnAnterior.ImageList = Me.ImageList
        Me.btnAnterior.Location = New System.Drawing.Point(284, 6)
        Me.btnAnterior.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Size = New System.Drawing.Size(25, 18)
        Me.btnAnterior.TabIndex = 2
        Me.btnAnterior.UseVisualStyleBackColor = True
        '
        'txtLocalizar
        '
        Me.txtLocalizar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocalizar.Location = New System.Drawing.Point(61, 6)
        Me.txtLocalizar.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtLocalizar.MinimumSize = New System.Drawing.Size(100, 0)
        Me.txtLocalizar.Name = "txtLocalizar"
        Me.txtLocalizar.Size = New System.Drawing.Size(223, 20)
        Me.txtLocalizar.TabIndex = 1
        '
        'lblLocalizar
        '
        Me.lblLocalizar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLocalizar.AutoSize = True
        Me.lblLocalizar.Location = New System.Drawing.Point(3, 8)
        Me.lblLocalizar.Name = "lblLocalizar"
        Me.lblLocalizar.Size = New System.Drawing.Size(52, 13)
        Me.lblLocalizar.TabIndex = 0
        Me.lblLocalizar.Text = "Localizar:"
        '
        'LocalizadorIgualExcel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.tlp)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "LocalizadorIgualExcel"
        Me.Size = New System.Drawing.Size(334, 31)
        Me.tlp.ResumeLayout(False)
        Me.tlp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlp As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnProximo As System.Windows.Forms.Button
    Friend WithEvents btnAnterior As System.Windows.Forms.Button
    Friend WithEvents txtLocalizar As System.Windows.Forms.TextBox
    Friend WithEvents lblLocalizar As System.Windows.Forms.Label
    Friend WithEvents ImageList As System.Windows.Forms.ImageList

End Class
