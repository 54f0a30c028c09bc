<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Pesquisa_Simples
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Gbx_Criterio = New System.Windows.Forms.GroupBox
        Me.Btn_Pesquisar = New System.Windows.Forms.Button
        Me.Txt_Criterios = New System.Windows.Forms.TextBox
        Me.Gbx_Dados = New System.Windows.Forms.GroupBox
        Me.Dwg_Dados = New System.Windows.Forms.DataGridView
        Me.Sts_Bars_Status = New System.Windows.Forms.StatusStrip
        Me.Sts_Bars_Status_Tssl_Qtde_Registros = New System.Windows.Forms.ToolStripStatusLabel
        Me.Sts_Bars_Status_Tssl_Tempo_Pesquisa = New System.Windows.Forms.ToolStripStatusLabel
        Me.Gbx_Criterio.SuspendLayout()
        Me.Gbx_Dados.SuspendLayout()
        CType(Me.Dwg_Dados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sts_Bars_Status.SuspendLayout()
        Me.SuspendLayout()
        '
        'Gbx_Criterio
        '
        Me.Gbx_Criterio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Gbx_Criterio.Controls.Add(Me.Btn_Pesquisar)
        Me.Gbx_Criterio.Controls.Add(Me.Txt_Criterios)
        Me.Gbx_Criterio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gbx_Criterio.Location = New System.Drawing.Point(12, 12)
        Me.Gbx_Criterio.Name = "Gbx_Criterio"
        Me.Gbx_Criterio.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.Gbx_Criterio.Size = New System.Drawing.Size(760, 55)
        Me.Gbx_Criterio.TabIndex = 0
        Me.Gbx_Criterio.TabStop = False
        Me.Gbx_Criterio.Text = "Critérios de Pesquisa"
        '
        'Btn_Pesquisar
        '
        Me.Btn_Pesquisar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Pesquisar.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Pesquisar.Location = New System.Drawing.Point(667, 21)
        Me.Btn_Pesquisar.Name = "Btn_Pesquisar"
        Me.Btn_Pesquisar.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Pesquisar.TabIndex = 1
        Me.Btn_Pesquisar.Text = "Pesquisar"
        Me.Btn_Pesquisar.UseVisualStyleBackColor = True
        '
        'Txt_Criterios
        '
        Me.Txt_Criterios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Txt_Criterios.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Criterios.Location = New System.Drawing.Point(18, 22)
        Me.Txt_Criterios.Name = "Txt_Criterios"
        Me.Txt_Criterios.Size = New System.Drawing.Size(643, 23)
        Me.Txt_Criterios.TabIndex = 0
        '
        'Gbx_Dados
        '
        Me.Gbx_Dados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Gbx_Dados.Controls.Add(Me.Dwg_Dados)
        Me.Gbx_Dados.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gbx_Dados.Location = New System.Drawing.Point(12, 73)
        Me.Gbx_Dados.Name = "Gbx_Dados"
        Me.Gbx_Dados.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.Gbx_Dados.Size = New System.Drawing.Size(760, 457)
        Me.Gbx_Dados.TabIndex = 1
        Me.Gbx_Dados.TabStop = False
        Me.Gbx_Dados.Text = "Resultado da Pesquisa"
        '
        'Dwg_Dados
        '
        Me.Dwg_Dados.AllowUserToAddRows = False
        Me.Dwg_Dados.AllowUserToDeleteRows = False
        Me.Dwg_Dados.AllowUserToResizeRows = False
        Me.Dwg_Dados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dwg_Dados.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.Dwg_Dados.BackgroundColor = System.Drawing.SystemColors.Window
        Me.Dwg_Dados.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.Dwg_Dados.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.Dwg_Dados.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Dwg_Dados.GridColor = System.Drawing.SystemColors.Window
        Me.Dwg_Dados.Location = New System.Drawing.Point(15, 19)
        Me.Dwg_Dados.Margin = New System.Windows.Forms.Padding(0)
        Me.Dwg_Dados.MultiSelect = False
        Me.Dwg_Dados.Name = "Dwg_Dados"
        Me.Dwg_Dados.ReadOnly = True
        Me.Dwg_Dados.RowHeadersVisible = False
        Me.Dwg_Dados.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dwg_Dados.RowTemplate.Height = 18
        Me.Dwg_Dados.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Dwg_Dados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dwg_Dados.Size = New System.Drawing.Size(730, 431)
        Me.Dwg_Dados.TabIndex = 0
        '
        'Sts_Bars_Status
        '
        Me.Sts_Bars_Status.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Sts_Bars_Status_Tssl_Qtde_Registros, Me.Sts_Bars_Status_Tssl_Tempo_Pesquisa})
        Me.Sts_Bars_Status.Location = New System.Drawing.Point(0, 540)
        Me.Sts_Bars_Status.Name = "Sts_Bars_Status"
        Me.Sts_Bars_Status.Size = New System.Drawing.Size(784, 22)
        Me.Sts_Bars_Status.TabIndex = 2
        Me.Sts_Bars_Status.Text = "StatusStrip1"
        '
        'Sts_Bars_Status_Tssl_Qtde_Registros
        '
        Me.Sts_Bars_Status_Tssl_Qtde_Registros.Name = "Sts_Bars_Status_Tssl_Qtde_Registros"
        Me.Sts_Bars_Status_Tssl_Qtde_Registros.Size = New System.Drawing.Size(369, 17)
        Me.Sts_Bars_Status_Tssl_Qtde_Registros.Spring = True
        Me.Sts_Bars_Status_Tssl_Qtde_Registros.Text = "0 registro(s) encontrado(s)."
        '
        'Sts_Bars_Status_Tssl_Tempo_Pesquisa
        '
        Me.Sts_Bars_Status_Tssl_Tempo_Pesquisa.Name = "Sts_Bars_Status_Tssl_Tempo_Pesquisa"
        Me.Sts_Bars_Status_Tssl_Tempo_Pesquisa.Size = New System.Drawing.Size(369, 17)
        Me.Sts_Bars_Status_Tssl_Tempo_Pesquisa.Spring = True
        Me.Sts_Bars_Status_Tssl_Tempo_Pesquisa.Text = "Tempo: 00:00:00:000"
        '
        'Frm_Pesquisa_Simples
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.Sts_Bars_Status)
        Me.Controls.Add(Me.Gbx_Dados)
        Me.Controls.Add(Me.Gbx_Criterio)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "Frm_Pesquisa_Simples"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pesquisa"
        Me.Gbx_Criterio.ResumeLayout(False)
        Me.Gbx_Criterio.PerformLayout()
        Me.Gbx_Dados.ResumeLayout(False)
        CType(Me.Dwg_Dados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sts_Bars_Status.ResumeLayout(False)
        Me.Sts_Bars_Status.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Gbx_Criterio As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Criterios As System.Windows.Forms.TextBox
    Friend WithEvents Gbx_Dados As System.Windows.Forms.GroupBox
    Private WithEvents Dwg_Dados As System.Windows.Forms.DataGridView
    Friend WithEvents Sts_Bars_Status As System.Windows.Forms.StatusStrip
    Friend WithEvents Sts_Bars_Status_Tssl_Qtde_Registros As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Sts_Bars_Status_Tssl_Tempo_Pesquisa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Btn_Pesquisar As System.Windows.Forms.Button
End Class
