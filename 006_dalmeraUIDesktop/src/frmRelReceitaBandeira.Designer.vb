<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelReceitaBandeira
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()

        Call InitializeComponent()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents lblAux As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmdExportaXML As System.Windows.Forms.Button
    Public WithEvents OptRegular As System.Windows.Forms.RadioButton
    Public WithEvents OptRetificacao As System.Windows.Forms.RadioButton
    Public WithEvents cmdArquivoXML As System.Windows.Forms.Button
    Public WithEvents txtArquivoXML As System.Windows.Forms.TextBox
    Public WithEvents lblAuxXML As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents mfgCbt As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents cmdExporta As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Friend WithEvents fbd_xml As System.Windows.Forms.FolderBrowserDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelReceitaBandeira))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.lblAux = New System.Windows.Forms.Label()
        Me.cmdExportaXML = New System.Windows.Forms.Button()
        Me.OptRegular = New System.Windows.Forms.RadioButton()
        Me.OptRetificacao = New System.Windows.Forms.RadioButton()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmdArquivoXML = New System.Windows.Forms.Button()
        Me.txtArquivoXML = New System.Windows.Forms.TextBox()
        Me.lblAuxXML = New System.Windows.Forms.Label()
        Me.mfgCbt = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.cmdExporta = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.fbd_xml = New System.Windows.Forms.FolderBrowserDialog()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.mfgCbt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.cmdArquivo)
        Me.Frame2.Controls.Add(Me.txtArquivo)
        Me.Frame2.Controls.Add(Me.lblAux)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(3, 108)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(626, 48)
        Me.Frame2.TabIndex = 13
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Exportar CSV"
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(48, 14)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 15
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(76, 14)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(545, 21)
        Me.txtArquivo.TabIndex = 16
        Me.txtArquivo.TabStop = False
        '
        'lblAux
        '
        Me.lblAux.AutoSize = True
        Me.lblAux.BackColor = System.Drawing.SystemColors.Control
        Me.lblAux.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.Location = New System.Drawing.Point(5, 20)
        Me.lblAux.Name = "lblAux"
        Me.lblAux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAux.Size = New System.Drawing.Size(48, 13)
        Me.lblAux.TabIndex = 14
        Me.lblAux.Text = "Arquivo:"
        '
        'cmdExportaXML
        '
        Me.cmdExportaXML.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExportaXML.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExportaXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExportaXML.Image = CType(resources.GetObject("cmdExportaXML.Image"), System.Drawing.Image)
        Me.cmdExportaXML.Location = New System.Drawing.Point(244, 0)
        Me.cmdExportaXML.Name = "cmdExportaXML"
        Me.cmdExportaXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExportaXML.Size = New System.Drawing.Size(80, 57)
        Me.cmdExportaXML.TabIndex = 3
        Me.cmdExportaXML.Text = "&Exporta XML"
        Me.cmdExportaXML.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExportaXML.UseVisualStyleBackColor = False
        '
        'OptRegular
        '
        Me.OptRegular.BackColor = System.Drawing.SystemColors.Control
        Me.OptRegular.Checked = True
        Me.OptRegular.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptRegular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptRegular.Location = New System.Drawing.Point(521, 9)
        Me.OptRegular.Name = "OptRegular"
        Me.OptRegular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptRegular.Size = New System.Drawing.Size(70, 18)
        Me.OptRegular.TabIndex = 7
        Me.OptRegular.TabStop = True
        Me.OptRegular.Text = "Regular"
        Me.OptRegular.UseVisualStyleBackColor = False
        '
        'OptRetificacao
        '
        Me.OptRetificacao.BackColor = System.Drawing.SystemColors.Control
        Me.OptRetificacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptRetificacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptRetificacao.Location = New System.Drawing.Point(521, 36)
        Me.OptRetificacao.Name = "OptRetificacao"
        Me.OptRetificacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptRetificacao.Size = New System.Drawing.Size(78, 21)
        Me.OptRetificacao.TabIndex = 8
        Me.OptRetificacao.Text = "Retificação"
        Me.OptRetificacao.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmdArquivoXML)
        Me.Frame1.Controls.Add(Me.txtArquivoXML)
        Me.Frame1.Controls.Add(Me.lblAuxXML)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(3, 57)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(626, 51)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Exportar XML"
        '
        'cmdArquivoXML
        '
        Me.cmdArquivoXML.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivoXML.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivoXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivoXML.Image = CType(resources.GetObject("cmdArquivoXML.Image"), System.Drawing.Image)
        Me.cmdArquivoXML.Location = New System.Drawing.Point(52, 16)
        Me.cmdArquivoXML.Name = "cmdArquivoXML"
        Me.cmdArquivoXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivoXML.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivoXML.TabIndex = 11
        Me.cmdArquivoXML.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivoXML.UseVisualStyleBackColor = False
        '
        'txtArquivoXML
        '
        Me.txtArquivoXML.AcceptsReturn = True
        Me.txtArquivoXML.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivoXML.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivoXML.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivoXML.Location = New System.Drawing.Point(81, 16)
        Me.txtArquivoXML.MaxLength = 0
        Me.txtArquivoXML.Name = "txtArquivoXML"
        Me.txtArquivoXML.ReadOnly = True
        Me.txtArquivoXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivoXML.Size = New System.Drawing.Size(535, 21)
        Me.txtArquivoXML.TabIndex = 12
        Me.txtArquivoXML.TabStop = False
        '
        'lblAuxXML
        '
        Me.lblAuxXML.AutoSize = True
        Me.lblAuxXML.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuxXML.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuxXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxXML.Location = New System.Drawing.Point(10, 19)
        Me.lblAuxXML.Name = "lblAuxXML"
        Me.lblAuxXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuxXML.Size = New System.Drawing.Size(48, 13)
        Me.lblAuxXML.TabIndex = 10
        Me.lblAuxXML.Text = "Arquivo:"
        '
        'mfgCbt
        '
        Me.mfgCbt.Location = New System.Drawing.Point(1, 462)
        Me.mfgCbt.Name = "mfgCbt"
        Me.mfgCbt.OcxState = CType(resources.GetObject("mfgCbt.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgCbt.Size = New System.Drawing.Size(788, 43)
        Me.mfgCbt.TabIndex = 18
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
        Me.cmdExporta.Location = New System.Drawing.Point(155, 0)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(86, 57)
        Me.cmdExporta.TabIndex = 2
        Me.cmdExporta.Text = "&Exporta CSV"
        Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(330, 0)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 4
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(76, 0)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(76, 57)
        Me.cmdImprimir.TabIndex = 1
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
        Me.cmdProcessar.Location = New System.Drawing.Point(3, 0)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
        Me.cmdProcessar.TabIndex = 0
        Me.cmdProcessar.Text = "P&rocessar"
        Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(1, 515)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(590, 17)
        Me.ProgressBar.TabIndex = 20
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(1, 158)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(788, 382)
        Me.mfgDados.TabIndex = 17
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(409, 30)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(99, 21)
        Me.dtpMesAno.TabIndex = 6
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(426, 9)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
        Me.lblMesAno.TabIndex = 5
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(1, 499)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(630, 17)
        Me.lblInfo.TabIndex = 19
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(590, 515)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(41, 17)
        Me.lblPerc.TabIndex = 21
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelReceitaBandeira
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(635, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdExportaXML)
        Me.Controls.Add(Me.OptRegular)
        Me.Controls.Add(Me.OptRetificacao)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.mfgCbt)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me.dtpMesAno)
        Me.Controls.Add(Me.lblMesAno)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelReceitaBandeira"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receita Bandeira"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.mfgCbt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
