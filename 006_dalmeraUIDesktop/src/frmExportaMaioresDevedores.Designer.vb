<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmExportaMaioresDevedores
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents txtSeqFim As System.Windows.Forms.TextBox
    Public WithEvents txtSeqIni As System.Windows.Forms.TextBox
    Public WithEvents cmdExporta As System.Windows.Forms.Button
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents dtpBase As System.Windows.Forms.DateTimePicker
    Public WithEvents lvsClasses As System.Windows.Forms.ListView
    Public WithEvents lvsGrupoTar As System.Windows.Forms.ListView
    Public WithEvents fmeAux As System.Windows.Forms.GroupBox
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportaMaioresDevedores))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSeqFim = New System.Windows.Forms.TextBox
        Me.txtSeqIni = New System.Windows.Forms.TextBox
        Me.cmdExporta = New System.Windows.Forms.Button
        Me.txtArquivo = New System.Windows.Forms.TextBox
        Me.cmdArquivo = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdProcessar = New System.Windows.Forms.Button
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
        Me.dtpBase = New System.Windows.Forms.DateTimePicker
        Me.fmeAux = New System.Windows.Forms.GroupBox
        Me.lvsClasses = New System.Windows.Forms.ListView
        Me.lvsGrupoTar = New System.Windows.Forms.ListView
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ProgressBarDevedores = New System.Windows.Forms.ProgressBar
        Me.lblInfoDevedores = New System.Windows.Forms.Label
        Me.lblPercDevedores = New System.Windows.Forms.Label
        Me.chkclasses = New System.Windows.Forms.CheckBox
        Me.chkgrupo = New System.Windows.Forms.CheckBox
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeAux.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSeqFim
        '
        Me.txtSeqFim.AcceptsReturn = True
        Me.txtSeqFim.BackColor = System.Drawing.SystemColors.Window
        Me.txtSeqFim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSeqFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeqFim.Location = New System.Drawing.Point(178, 417)
        Me.txtSeqFim.MaxLength = 0
        Me.txtSeqFim.Name = "txtSeqFim"
        Me.txtSeqFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSeqFim.Size = New System.Drawing.Size(47, 21)
        Me.txtSeqFim.TabIndex = 8
        Me.txtSeqFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSeqIni
        '
        Me.txtSeqIni.AcceptsReturn = True
        Me.txtSeqIni.BackColor = System.Drawing.SystemColors.Window
        Me.txtSeqIni.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSeqIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeqIni.Location = New System.Drawing.Point(54, 417)
        Me.txtSeqIni.MaxLength = 0
        Me.txtSeqIni.Name = "txtSeqIni"
        Me.txtSeqIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSeqIni.Size = New System.Drawing.Size(47, 21)
        Me.txtSeqIni.TabIndex = 6
        Me.txtSeqIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Location = New System.Drawing.Point(79, 389)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 25)
        Me.cmdExporta.TabIndex = 9
        Me.cmdExporta.Text = "&Exporta CSV"
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(230, 2)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(754, 21)
        Me.txtArquivo.TabIndex = 2
        Me.txtArquivo.TabStop = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Location = New System.Drawing.Point(986, 0)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(25, 25)
        Me.cmdArquivo.TabIndex = 3
        Me.cmdArquivo.Text = "..."
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(152, 389)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 10
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(6, 389)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
        Me.cmdProcessar.TabIndex = 4
        Me.cmdProcessar.Text = "Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(230, 29)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(781, 352)
        Me.mfgDados.TabIndex = 11
        '
        'dtpBase
        '
        Me.dtpBase.CustomFormat = "dd/MM/yyyy"
        Me.dtpBase.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBase.Location = New System.Drawing.Point(54, 1)
        Me.dtpBase.Name = "dtpBase"
        Me.dtpBase.Size = New System.Drawing.Size(91, 21)
        Me.dtpBase.TabIndex = 1
        '
        'fmeAux
        '
        Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAux.Controls.Add(Me.chkgrupo)
        Me.fmeAux.Controls.Add(Me.chkclasses)
        Me.fmeAux.Controls.Add(Me.lvsClasses)
        Me.fmeAux.Controls.Add(Me.lvsGrupoTar)
        Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.Location = New System.Drawing.Point(6, 20)
        Me.fmeAux.Name = "fmeAux"
        Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAux.Size = New System.Drawing.Size(218, 361)
        Me.fmeAux.TabIndex = 13
        Me.fmeAux.TabStop = False
        Me.fmeAux.Text = "Filtros"
        '
        'lvsClasses
        '
        Me.lvsClasses.BackColor = System.Drawing.SystemColors.Window
        Me.lvsClasses.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvsClasses.CheckBoxes = True
        Me.lvsClasses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsClasses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsClasses.FullRowSelect = True
        Me.lvsClasses.HideSelection = False
        Me.lvsClasses.LabelWrap = False
        Me.lvsClasses.Location = New System.Drawing.Point(12, 42)
        Me.lvsClasses.Name = "lvsClasses"
        Me.lvsClasses.Size = New System.Drawing.Size(195, 145)
        Me.lvsClasses.TabIndex = 14
        Me.lvsClasses.UseCompatibleStateImageBehavior = False
        Me.lvsClasses.View = System.Windows.Forms.View.Details
        '
        'lvsGrupoTar
        '
        Me.lvsGrupoTar.BackColor = System.Drawing.SystemColors.Window
        Me.lvsGrupoTar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvsGrupoTar.CheckBoxes = True
        Me.lvsGrupoTar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsGrupoTar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsGrupoTar.FullRowSelect = True
        Me.lvsGrupoTar.HideSelection = False
        Me.lvsGrupoTar.LabelWrap = False
        Me.lvsGrupoTar.Location = New System.Drawing.Point(12, 211)
        Me.lvsGrupoTar.Name = "lvsGrupoTar"
        Me.lvsGrupoTar.Size = New System.Drawing.Size(195, 147)
        Me.lvsGrupoTar.TabIndex = 15
        Me.lvsGrupoTar.UseCompatibleStateImageBehavior = False
        Me.lvsGrupoTar.View = System.Windows.Forms.View.Details
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(182, 4)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(44, 16)
        Me._lblAux_3.TabIndex = 12
        Me._lblAux_3.Text = "Arquivo:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(130, 419)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(42, 16)
        Me._lblAux_2.TabIndex = 7
        Me._lblAux_2.Text = "Seq.Fim:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(10, 419)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(42, 16)
        Me._lblAux_1.TabIndex = 5
        Me._lblAux_1.Text = "Seq.Ini.:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(6, 4)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(55, 16)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Data Base:"
        '
        'ProgressBarDevedores
        '
        Me.ProgressBarDevedores.Location = New System.Drawing.Point(231, 410)
        Me.ProgressBarDevedores.Name = "ProgressBarDevedores"
        Me.ProgressBarDevedores.Size = New System.Drawing.Size(780, 25)
        Me.ProgressBarDevedores.TabIndex = 14
        '
        'lblInfoDevedores
        '
        Me.lblInfoDevedores.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoDevedores.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoDevedores.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoDevedores.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoDevedores.Location = New System.Drawing.Point(230, 394)
        Me.lblInfoDevedores.Name = "lblInfoDevedores"
        Me.lblInfoDevedores.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoDevedores.Size = New System.Drawing.Size(737, 17)
        Me.lblInfoDevedores.TabIndex = 24
        '
        'lblPercDevedores
        '
        Me.lblPercDevedores.BackColor = System.Drawing.Color.Transparent
        Me.lblPercDevedores.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPercDevedores.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercDevedores.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercDevedores.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPercDevedores.Location = New System.Drawing.Point(968, 394)
        Me.lblPercDevedores.Name = "lblPercDevedores"
        Me.lblPercDevedores.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercDevedores.Size = New System.Drawing.Size(43, 17)
        Me.lblPercDevedores.TabIndex = 26
        Me.lblPercDevedores.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkclasses
        '
        Me.chkclasses.AutoSize = True
        Me.chkclasses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkclasses.Location = New System.Drawing.Point(15, 19)
        Me.chkclasses.Name = "chkclasses"
        Me.chkclasses.Size = New System.Drawing.Size(121, 17)
        Me.chkclasses.TabIndex = 16
        Me.chkclasses.Text = "Todas as Classes"
        Me.chkclasses.UseVisualStyleBackColor = True
        '
        'chkgrupo
        '
        Me.chkgrupo.AutoSize = True
        Me.chkgrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkgrupo.Location = New System.Drawing.Point(15, 194)
        Me.chkgrupo.Name = "chkgrupo"
        Me.chkgrupo.Size = New System.Drawing.Size(103, 17)
        Me.chkgrupo.TabIndex = 17
        Me.chkgrupo.Text = "Todos Grupos"
        Me.chkgrupo.UseVisualStyleBackColor = True
        '
        'frmExportaMaioresDevedores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1017, 448)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPercDevedores)
        Me.Controls.Add(Me.lblInfoDevedores)
        Me.Controls.Add(Me.ProgressBarDevedores)
        Me.Controls.Add(Me.txtSeqFim)
        Me.Controls.Add(Me.txtSeqIni)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me.dtpBase)
        Me.Controls.Add(Me.fmeAux)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportaMaioresDevedores"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exporta Maiores Devedores"
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeAux.ResumeLayout(False)
        Me.fmeAux.PerformLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBarDevedores As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfoDevedores As System.Windows.Forms.Label
    Public WithEvents lblPercDevedores As System.Windows.Forms.Label
    Friend WithEvents chkgrupo As System.Windows.Forms.CheckBox
    Friend WithEvents chkclasses As System.Windows.Forms.CheckBox
#End Region
End Class
