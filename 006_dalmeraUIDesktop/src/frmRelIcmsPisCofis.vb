' Designer half of a fixed-size report form that keeps its working fields and lays out its
' controls. The controls are a month/year period picker and a group of three mutually exclusive
' invoice filters, starting on "Todas". A checkbox, a read-only file path box with a browse
' button, and export, print and close buttons follow, above an info label and a progress bar with
' a percentage label. With no control box the title bar offers no close, and KeyPreview lets the
' form see keys before its controls do.
Imports Microsoft.VisualBasic.Compatibility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRelIcmsPisCofis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared as String, so callers must not treat it as a number.
    ''' </summary>
    Dim IntCidadeID As String
    Dim istrTamCol As String, istrCabCol As String, istrGruCla As String, istrMesAnoFat As String
    Dim ilngLimRes As Integer, ilngLimRur As Integer
    ''' <summary>
    ''' Upper bound 2, so three elements, indices 0 to 2.
    ''' </summary>
    Dim istrClas(2) As String
    Dim istrSocios As String
    ''' <summary>
    ''' Both stay Nothing until assigned, so code reading them must check first.
    ''' </summary>
    Dim ds_Relatorio As DataSet, dt_Relatorio_1 As DataTable

#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent must run before any control field is used, since each is Nothing until
	''' it builds them.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are released only on an explicit Dispose, not on the finalizer path.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Created inside components, so it is disposed with them.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents opbTodasFaturas As System.Windows.Forms.RadioButton
	Public WithEvents opbSomenteComplementar As System.Windows.Forms.RadioButton
	Public WithEvents opbSemComplentar As System.Windows.Forms.RadioButton
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public WithEvents chkBasePc As System.Windows.Forms.CheckBox
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	''' <summary>
	''' ReadOnly and skipped by Tab, so only code can set the path.
	''' </summary>
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	''' <summary>
	''' Grid settings live in the OcxState resource, not in this file. It sits at y 129, below the
	''' 119-pixel client area, and the form's minimum and maximum sizes are equal, so it stays off
	''' screen unless code moves it.
	''' </summary>
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	''' <summary>
	''' Not WithEvents, so no Handles clause can attach to it.
	''' </summary>
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	''' <summary>
	''' Only month and year are shown; the day is still part of Value.
	''' </summary>
	Public WithEvents dtpPeriodo As System.Windows.Forms.DateTimePicker
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	''' <summary>
	''' Code that indexes lblAux relies on SetIndex giving _lblAux_0 index 0 and _lblAux_1 index 1.
	''' </summary>
	Public WithEvents lblAux As VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelIcmsPisCofis))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeAux = New System.Windows.Forms.GroupBox()
        Me.opbTodasFaturas = New System.Windows.Forms.RadioButton()
        Me.opbSomenteComplementar = New System.Windows.Forms.RadioButton()
        Me.opbSemComplentar = New System.Windows.Forms.RadioButton()
        Me.chkBasePc = New System.Windows.Forms.CheckBox()
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dtpPeriodo = New System.Windows.Forms.DateTimePicker()
        Me.cmdExporta = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeAux.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeAux
        '
        Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAux.Controls.Add(Me.opbTodasFaturas)
        Me.fmeAux.Controls.Add(Me.opbSomenteComplementar)
        Me.fmeAux.Controls.Add(Me.opbSemComplentar)
        Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.Location = New System.Drawing.Point(357, 0)
        Me.fmeAux.Name = "fmeAux"
        Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAux.Size = New System.Drawing.Size(146, 65)
        Me.fmeAux.TabIndex = 13
        Me.fmeAux.TabStop = False
        '
        'opbTodasFaturas
        '
        Me.opbTodasFaturas.BackColor = System.Drawing.SystemColors.Control
        Me.opbTodasFaturas.Checked = True
        Me.opbTodasFaturas.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbTodasFaturas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbTodasFaturas.Location = New System.Drawing.Point(4, 12)
        Me.opbTodasFaturas.Name = "opbTodasFaturas"
        Me.opbTodasFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbTodasFaturas.Size = New System.Drawing.Size(59, 15)
        Me.opbTodasFaturas.TabIndex = 16
        Me.opbTodasFaturas.TabStop = True
        Me.opbTodasFaturas.Text = "Todas"
        Me.opbTodasFaturas.UseVisualStyleBackColor = False
        '
        'opbSomenteComplementar
        '
        Me.opbSomenteComplementar.BackColor = System.Drawing.SystemColors.Control
        Me.opbSomenteComplementar.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSomenteComplementar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSomenteComplementar.Location = New System.Drawing.Point(4, 28)
        Me.opbSomenteComplementar.Name = "opbSomenteComplementar"
        Me.opbSomenteComplementar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSomenteComplementar.Size = New System.Drawing.Size(136, 16)
        Me.opbSomenteComplementar.TabIndex = 15
        Me.opbSomenteComplementar.Text = "Somente Complementar"
        Me.opbSomenteComplementar.UseVisualStyleBackColor = False
        '
        'opbSemComplentar
        '
        Me.opbSemComplentar.BackColor = System.Drawing.SystemColors.Control
        Me.opbSemComplentar.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSemComplentar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSemComplentar.Location = New System.Drawing.Point(4, 43)
        Me.opbSemComplentar.Name = "opbSemComplentar"
        Me.opbSemComplentar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSemComplentar.Size = New System.Drawing.Size(129, 19)
        Me.opbSemComplentar.TabIndex = 14
        Me.opbSemComplentar.Text = "Sem Complementar"
        Me.opbSemComplentar.UseVisualStyleBackColor = False
        '
        'chkBasePc
        '
        Me.chkBasePc.BackColor = System.Drawing.SystemColors.Control
        Me.chkBasePc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBasePc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBasePc.Location = New System.Drawing.Point(144, 9)
        Me.chkBasePc.Name = "chkBasePc"
        Me.chkBasePc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBasePc.Size = New System.Drawing.Size(151, 16)
        Me.chkBasePc.TabIndex = 2
        Me.chkBasePc.Text = "Com Base Pis/Cofins s/Icms"
        Me.chkBasePc.UseVisualStyleBackColor = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(52, 39)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(25, 26)
        Me.cmdArquivo.TabIndex = 4
        Me.cmdArquivo.TabStop = False
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(79, 41)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(274, 21)
        Me.txtArquivo.TabIndex = 5
        Me.txtArquivo.TabStop = False
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(8, 129)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(716, 114)
        Me.mfgDados.TabIndex = 12
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(8, 94)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(675, 17)
        Me.ProgressBar.TabIndex = 10
        '
        'dtpPeriodo
        '
        Me.dtpPeriodo.CustomFormat = "MM/yyyy"
        Me.dtpPeriodo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodo.Location = New System.Drawing.Point(51, 6)
        Me.dtpPeriodo.Name = "dtpPeriodo"
        Me.dtpPeriodo.Size = New System.Drawing.Size(65, 21)
        Me.dtpPeriodo.TabIndex = 1
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Location = New System.Drawing.Point(506, 10)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 25)
        Me.cmdExporta.TabIndex = 6
        Me.cmdExporta.Text = "&Exporta Txt"
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(578, 10)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 7
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(651, 10)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 8
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(681, 94)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 11
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(8, 78)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(716, 17)
        Me.lblInfo.TabIndex = 9
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 9)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(47, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Período:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_1.TabIndex = 3
        Me._lblAux_1.Text = "Arquivo:"
        '
        'frmRelIcmsPisCofis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(731, 119)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeAux)
        Me.Controls.Add(Me.chkBasePc)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.dtpPeriodo)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me._lblAux_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(747, 158)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(747, 158)
        Me.Name = "frmRelIcmsPisCofis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório Icms Pis e Cofins"
        Me.fmeAux.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
