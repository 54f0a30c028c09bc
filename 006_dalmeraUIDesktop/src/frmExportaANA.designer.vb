<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportaANA
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdExporta As System.Windows.Forms.Button
    Public WithEvents txtDir As System.Windows.Forms.TextBox
    Public WithEvents cmdPasta As System.Windows.Forms.Button
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeAux As System.Windows.Forms.GroupBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportaANA))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdFechar = New System.Windows.Forms.Button()
    Me.cmdExporta = New System.Windows.Forms.Button()
    Me.fmeAux = New System.Windows.Forms.GroupBox()
    Me.txtDir = New System.Windows.Forms.TextBox()
    Me.cmdPasta = New System.Windows.Forms.Button()
    Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
    Me._lblAux_1 = New System.Windows.Forms.Label()
    Me._lblAux_0 = New System.Windows.Forms.Label()
    Me.ProgressBar = New System.Windows.Forms.ProgressBar()
    Me.lblPerc = New System.Windows.Forms.Label()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me.fbdAna = New System.Windows.Forms.FolderBrowserDialog()
    Me.fmeAux.SuspendLayout()
    CType(Me.lblAux,System.ComponentModel.ISupportInitialize).BeginInit
    Me.SuspendLayout
    '
    'cmdFechar
    '
    Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"),System.Drawing.Image)
    Me.cmdFechar.Location = New System.Drawing.Point(77, 2)
    Me.cmdFechar.Name = "cmdFechar"
    Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
    Me.cmdFechar.TabIndex = 1
    Me.cmdFechar.Text = "&Fechar"
    Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.cmdFechar.UseVisualStyleBackColor = false
    '
    'cmdExporta
    '
    Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
    Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"),System.Drawing.Image)
    Me.cmdExporta.Location = New System.Drawing.Point(4, 2)
    Me.cmdExporta.Name = "cmdExporta"
    Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
    Me.cmdExporta.TabIndex = 0
    Me.cmdExporta.Text = "&Exporta CSV"
    Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.cmdExporta.UseVisualStyleBackColor = false
    '
    'fmeAux
    '
    Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
    Me.fmeAux.Controls.Add(Me.txtDir)
    Me.fmeAux.Controls.Add(Me.cmdPasta)
    Me.fmeAux.Controls.Add(Me.dtpMesAno)
    Me.fmeAux.Controls.Add(Me._lblAux_1)
    Me.fmeAux.Controls.Add(Me._lblAux_0)
    Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fmeAux.Location = New System.Drawing.Point(4, 56)
    Me.fmeAux.Name = "fmeAux"
    Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
    Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.fmeAux.Size = New System.Drawing.Size(489, 73)
    Me.fmeAux.TabIndex = 2
    Me.fmeAux.TabStop = false
    '
    'txtDir
    '
    Me.txtDir.AcceptsReturn = true
    Me.txtDir.BackColor = System.Drawing.SystemColors.Control
    Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtDir.Location = New System.Drawing.Point(74, 37)
    Me.txtDir.MaxLength = 0
    Me.txtDir.Name = "txtDir"
    Me.txtDir.ReadOnly = true
    Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtDir.Size = New System.Drawing.Size(411, 26)
    Me.txtDir.TabIndex = 7
    Me.txtDir.TabStop = false
    '
    'cmdPasta
    '
    Me.cmdPasta.BackColor = System.Drawing.SystemColors.Control
    Me.cmdPasta.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdPasta.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdPasta.Image = CType(resources.GetObject("cmdPasta.Image"),System.Drawing.Image)
    Me.cmdPasta.Location = New System.Drawing.Point(46, 37)
    Me.cmdPasta.Name = "cmdPasta"
    Me.cmdPasta.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdPasta.Size = New System.Drawing.Size(28, 25)
    Me.cmdPasta.TabIndex = 6
    Me.cmdPasta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.cmdPasta.UseVisualStyleBackColor = false
    '
    'dtpMesAno
    '
    Me.dtpMesAno.Location = New System.Drawing.Point(74, 12)
    Me.dtpMesAno.Name = "dtpMesAno"
    Me.dtpMesAno.Size = New System.Drawing.Size(237, 21)
    Me.dtpMesAno.TabIndex = 4
    '
    '_lblAux_1
    '
    Me._lblAux_1.AutoSize = true
    Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAux.SetIndex(Me._lblAux_1, CType(1,Short))
    Me._lblAux_1.Location = New System.Drawing.Point(9, 43)
    Me._lblAux_1.Name = "_lblAux_1"
    Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
    Me._lblAux_1.TabIndex = 5
    Me._lblAux_1.Text = "Pasta:"
    '
    '_lblAux_0
    '
    Me._lblAux_0.AutoSize = true
    Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
    Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAux.SetIndex(Me._lblAux_0, CType(0,Short))
    Me._lblAux_0.Location = New System.Drawing.Point(9, 16)
    Me._lblAux_0.Name = "_lblAux_0"
    Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblAux_0.Size = New System.Drawing.Size(30, 13)
    Me._lblAux_0.TabIndex = 3
    Me._lblAux_0.Text = "Ano:"
    '
    'ProgressBar
    '
    Me.ProgressBar.Location = New System.Drawing.Point(3, 147)
    Me.ProgressBar.Name = "ProgressBar"
    Me.ProgressBar.Size = New System.Drawing.Size(447, 17)
    Me.ProgressBar.TabIndex = 9
    '
    'lblPerc
    '
    Me.lblPerc.BackColor = System.Drawing.Color.Transparent
    Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblPerc.Location = New System.Drawing.Point(449, 147)
    Me.lblPerc.Name = "lblPerc"
    Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPerc.Size = New System.Drawing.Size(43, 17)
    Me.lblPerc.TabIndex = 10
    Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblInfo
    '
    Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
    Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblInfo.Location = New System.Drawing.Point(3, 131)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblInfo.Size = New System.Drawing.Size(489, 17)
    Me.lblInfo.TabIndex = 8
    '
    'frmExportaANA
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(499, 168)
    Me.ControlBox = false
    Me.Controls.Add(Me.cmdFechar)
    Me.Controls.Add(Me.cmdExporta)
    Me.Controls.Add(Me.fmeAux)
    Me.Controls.Add(Me.ProgressBar)
    Me.Controls.Add(Me.lblPerc)
    Me.Controls.Add(Me.lblInfo)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.KeyPreview = true
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = false
    Me.MinimizeBox = false
    Me.Name = "frmExportaANA"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Exporta dados para A.N.A."
    Me.fmeAux.ResumeLayout(false)
    Me.fmeAux.PerformLayout
    CType(Me.lblAux,System.ComponentModel.ISupportInitialize).EndInit
    Me.ResumeLayout(false)

End Sub
    Friend WithEvents fbdAna As System.Windows.Forms.FolderBrowserDialog
End Class
