<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGaleriaFotos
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
        Me.pnl_miniaturas = New System.Windows.Forms.FlowLayoutPanel()
        Me.imgControlFoto = New ImageControl()
        Me.SuspendLayout()
        '
        'pnl_miniaturas
        '
        Me.pnl_miniaturas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl_miniaturas.AutoScroll = True
        Me.pnl_miniaturas.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.pnl_miniaturas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_miniaturas.Location = New System.Drawing.Point(12, 12)
        Me.pnl_miniaturas.Name = "pnl_miniaturas"
        Me.pnl_miniaturas.Size = New System.Drawing.Size(66, 417)
        Me.pnl_miniaturas.TabIndex = 0
        '
        'imgControlFoto
        '
        Me.imgControlFoto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgControlFoto.Image = Nothing
        Me.imgControlFoto.initialimage = Nothing
        Me.imgControlFoto.Location = New System.Drawing.Point(84, 12)
        Me.imgControlFoto.Name = "imgControlFoto"
        Me.imgControlFoto.Origin = New System.Drawing.Point(0, 0)
        Me.imgControlFoto.PanButton = System.Windows.Forms.MouseButtons.Left
        Me.imgControlFoto.PanMode = True
        Me.imgControlFoto.ScrollbarsVisible = True
        Me.imgControlFoto.Size = New System.Drawing.Size(338, 417)
        Me.imgControlFoto.StretchImageToFit = False
        Me.imgControlFoto.TabIndex = 1
        Me.imgControlFoto.ZoomFactor = 1.0R
        Me.imgControlFoto.ZoomOnMouseWheel = True
        '
        'frmGaleriaFotos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(434, 441)
        Me.Controls.Add(Me.imgControlFoto)
        Me.Controls.Add(Me.pnl_miniaturas)
        Me.MinimumSize = New System.Drawing.Size(450, 480)
        Me.Name = "frmGaleriaFotos"
        Me.ShowIcon = False
        Me.Text = "Fotos Evidencia"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnl_miniaturas As FlowLayoutPanel
    Friend WithEvents imgControlFoto As ImageControl
End Class
