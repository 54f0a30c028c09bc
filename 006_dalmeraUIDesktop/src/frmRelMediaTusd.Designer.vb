<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelMediaTusd
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtTotalCofins As System.Windows.Forms.TextBox
    Public WithEvents txtTotalPis As System.Windows.Forms.TextBox
    Public WithEvents txtTotalIcms As System.Windows.Forms.TextBox
    Public WithEvents txtTotalVlrkW As System.Windows.Forms.TextBox
    Public WithEvents txtTotalVlrkVArh As System.Windows.Forms.TextBox
    Public WithEvents txtMediaTE As System.Windows.Forms.TextBox
    Public WithEvents txtMediaTUSD As System.Windows.Forms.TextBox
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents txtAno As System.Windows.Forms.TextBox
    Public WithEvents cmbMesFim As System.Windows.Forms.ComboBox
    Public WithEvents cmbMesIni As System.Windows.Forms.ComboBox
    Public WithEvents txtTotalTE As System.Windows.Forms.TextBox
    Public WithEvents txtTotalTUSD As System.Windows.Forms.TextBox
    Public WithEvents txtTotalVlrkWh As System.Windows.Forms.TextBox
    Public WithEvents txtTotalkWh As System.Windows.Forms.TextBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelMediaTusd))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTotalCofins = New System.Windows.Forms.TextBox()
        Me.txtTotalPis = New System.Windows.Forms.TextBox()
        Me.txtTotalIcms = New System.Windows.Forms.TextBox()
        Me.txtTotalVlrkW = New System.Windows.Forms.TextBox()
        Me.txtTotalVlrkVArh = New System.Windows.Forms.TextBox()
        Me.txtMediaTE = New System.Windows.Forms.TextBox()
        Me.txtMediaTUSD = New System.Windows.Forms.TextBox()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.txtAno = New System.Windows.Forms.TextBox()
        Me.cmbMesFim = New System.Windows.Forms.ComboBox()
        Me.cmbMesIni = New System.Windows.Forms.ComboBox()
        Me.txtTotalTE = New System.Windows.Forms.TextBox()
        Me.txtTotalTUSD = New System.Windows.Forms.TextBox()
        Me.txtTotalVlrkWh = New System.Windows.Forms.TextBox()
        Me.txtTotalkWh = New System.Windows.Forms.TextBox()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.mfgdados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbMatricula = New System.Windows.Forms.ComboBox()
        CType(Me.lblAux,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.mfgdados,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'txtTotalCofins
        '
        Me.txtTotalCofins.AcceptsReturn = true
        Me.txtTotalCofins.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalCofins.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalCofins.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalCofins.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalCofins.Location = New System.Drawing.Point(668, 437)
        Me.txtTotalCofins.MaxLength = 0
        Me.txtTotalCofins.Name = "txtTotalCofins"
        Me.txtTotalCofins.ReadOnly = true
        Me.txtTotalCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalCofins.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalCofins.TabIndex = 30
        Me.txtTotalCofins.TabStop = false
        Me.txtTotalCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalPis
        '
        Me.txtTotalPis.AcceptsReturn = true
        Me.txtTotalPis.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalPis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalPis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalPis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalPis.Location = New System.Drawing.Point(668, 408)
        Me.txtTotalPis.MaxLength = 0
        Me.txtTotalPis.Name = "txtTotalPis"
        Me.txtTotalPis.ReadOnly = true
        Me.txtTotalPis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalPis.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalPis.TabIndex = 29
        Me.txtTotalPis.TabStop = false
        Me.txtTotalPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalIcms
        '
        Me.txtTotalIcms.AcceptsReturn = true
        Me.txtTotalIcms.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalIcms.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalIcms.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalIcms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalIcms.Location = New System.Drawing.Point(668, 379)
        Me.txtTotalIcms.MaxLength = 0
        Me.txtTotalIcms.Name = "txtTotalIcms"
        Me.txtTotalIcms.ReadOnly = true
        Me.txtTotalIcms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalIcms.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalIcms.TabIndex = 28
        Me.txtTotalIcms.TabStop = false
        Me.txtTotalIcms.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalVlrkW
        '
        Me.txtTotalVlrkW.AcceptsReturn = true
        Me.txtTotalVlrkW.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalVlrkW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalVlrkW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalVlrkW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalVlrkW.Location = New System.Drawing.Point(446, 408)
        Me.txtTotalVlrkW.MaxLength = 0
        Me.txtTotalVlrkW.Name = "txtTotalVlrkW"
        Me.txtTotalVlrkW.ReadOnly = true
        Me.txtTotalVlrkW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalVlrkW.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalVlrkW.TabIndex = 27
        Me.txtTotalVlrkW.TabStop = false
        Me.txtTotalVlrkW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalVlrkVArh
        '
        Me.txtTotalVlrkVArh.AcceptsReturn = true
        Me.txtTotalVlrkVArh.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalVlrkVArh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalVlrkVArh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalVlrkVArh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalVlrkVArh.Location = New System.Drawing.Point(446, 437)
        Me.txtTotalVlrkVArh.MaxLength = 0
        Me.txtTotalVlrkVArh.Name = "txtTotalVlrkVArh"
        Me.txtTotalVlrkVArh.ReadOnly = true
        Me.txtTotalVlrkVArh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalVlrkVArh.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalVlrkVArh.TabIndex = 26
        Me.txtTotalVlrkVArh.TabStop = false
        Me.txtTotalVlrkVArh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMediaTE
        '
        Me.txtMediaTE.AcceptsReturn = true
        Me.txtMediaTE.BackColor = System.Drawing.SystemColors.Control
        Me.txtMediaTE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMediaTE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMediaTE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMediaTE.Location = New System.Drawing.Point(221, 437)
        Me.txtMediaTE.MaxLength = 0
        Me.txtMediaTE.Name = "txtMediaTE"
        Me.txtMediaTE.ReadOnly = true
        Me.txtMediaTE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMediaTE.Size = New System.Drawing.Size(132, 21)
        Me.txtMediaTE.TabIndex = 24
        Me.txtMediaTE.TabStop = false
        Me.txtMediaTE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMediaTUSD
        '
        Me.txtMediaTUSD.AcceptsReturn = true
        Me.txtMediaTUSD.BackColor = System.Drawing.SystemColors.Control
        Me.txtMediaTUSD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMediaTUSD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMediaTUSD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMediaTUSD.Location = New System.Drawing.Point(221, 408)
        Me.txtMediaTUSD.MaxLength = 0
        Me.txtMediaTUSD.Name = "txtMediaTUSD"
        Me.txtMediaTUSD.ReadOnly = true
        Me.txtMediaTUSD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMediaTUSD.Size = New System.Drawing.Size(132, 21)
        Me.txtMediaTUSD.TabIndex = 23
        Me.txtMediaTUSD.TabStop = false
        Me.txtMediaTUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(479, 8)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 22
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = false
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(404, 8)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 21
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = false
        '
        'txtAno
        '
        Me.txtAno.AcceptsReturn = true
        Me.txtAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAno.Location = New System.Drawing.Point(85, 10)
        Me.txtAno.MaxLength = 4
        Me.txtAno.Name = "txtAno"
        Me.txtAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAno.Size = New System.Drawing.Size(46, 21)
        Me.txtAno.TabIndex = 2
        Me.txtAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbMesFim
        '
        Me.cmbMesFim.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMesFim.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMesFim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMesFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMesFim.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMesFim.Location = New System.Drawing.Point(278, 10)
        Me.cmbMesFim.Name = "cmbMesFim"
        Me.cmbMesFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMesFim.Size = New System.Drawing.Size(43, 21)
        Me.cmbMesFim.TabIndex = 7
        '
        'cmbMesIni
        '
        Me.cmbMesIni.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMesIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMesIni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMesIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMesIni.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMesIni.Location = New System.Drawing.Point(202, 10)
        Me.cmbMesIni.Name = "cmbMesIni"
        Me.cmbMesIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMesIni.Size = New System.Drawing.Size(43, 21)
        Me.cmbMesIni.TabIndex = 5
        '
        'txtTotalTE
        '
        Me.txtTotalTE.AcceptsReturn = true
        Me.txtTotalTE.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalTE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalTE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalTE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalTE.Location = New System.Drawing.Point(86, 437)
        Me.txtTotalTE.MaxLength = 0
        Me.txtTotalTE.Name = "txtTotalTE"
        Me.txtTotalTE.ReadOnly = true
        Me.txtTotalTE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalTE.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalTE.TabIndex = 17
        Me.txtTotalTE.TabStop = false
        Me.txtTotalTE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalTUSD
        '
        Me.txtTotalTUSD.AcceptsReturn = true
        Me.txtTotalTUSD.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalTUSD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalTUSD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalTUSD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalTUSD.Location = New System.Drawing.Point(86, 408)
        Me.txtTotalTUSD.MaxLength = 0
        Me.txtTotalTUSD.Name = "txtTotalTUSD"
        Me.txtTotalTUSD.ReadOnly = true
        Me.txtTotalTUSD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalTUSD.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalTUSD.TabIndex = 15
        Me.txtTotalTUSD.TabStop = false
        Me.txtTotalTUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalVlrkWh
        '
        Me.txtTotalVlrkWh.AcceptsReturn = true
        Me.txtTotalVlrkWh.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalVlrkWh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalVlrkWh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalVlrkWh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalVlrkWh.Location = New System.Drawing.Point(446, 379)
        Me.txtTotalVlrkWh.MaxLength = 0
        Me.txtTotalVlrkWh.Name = "txtTotalVlrkWh"
        Me.txtTotalVlrkWh.ReadOnly = true
        Me.txtTotalVlrkWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalVlrkWh.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalVlrkWh.TabIndex = 13
        Me.txtTotalVlrkWh.TabStop = false
        Me.txtTotalVlrkWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalkWh
        '
        Me.txtTotalkWh.AcceptsReturn = true
        Me.txtTotalkWh.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalkWh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalkWh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalkWh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalkWh.Location = New System.Drawing.Point(86, 379)
        Me.txtTotalkWh.MaxLength = 0
        Me.txtTotalkWh.Name = "txtTotalkWh"
        Me.txtTotalkWh.ReadOnly = true
        Me.txtTotalkWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalkWh.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalkWh.TabIndex = 11
        Me.txtTotalkWh.TabStop = false
        Me.txtTotalkWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(329, 8)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
        Me.cmdProcessar.TabIndex = 8
        Me.cmdProcessar.Text = "Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = false
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(556, 19)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(276, 17)
        Me.ProgressBar.TabIndex = 19
        '
        '_lblAux_14
        '
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14,Short))
        Me._lblAux_14.Location = New System.Drawing.Point(617, 441)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(46, 14)
        Me._lblAux_14.TabIndex = 35
        Me._lblAux_14.Text = "Cofins:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13,Short))
        Me._lblAux_13.Location = New System.Drawing.Point(617, 410)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(46, 14)
        Me._lblAux_13.TabIndex = 34
        Me._lblAux_13.Text = "Pis:"
        '
        '_lblAux_12
        '
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12,Short))
        Me._lblAux_12.Location = New System.Drawing.Point(617, 383)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(46, 14)
        Me._lblAux_12.TabIndex = 33
        Me._lblAux_12.Text = "Icms:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11,Short))
        Me._lblAux_11.Location = New System.Drawing.Point(385, 411)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(65, 14)
        Me._lblAux_11.TabIndex = 32
        Me._lblAux_11.Text = "Demanda:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10,Short))
        Me._lblAux_10.Location = New System.Drawing.Point(385, 440)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(57, 14)
        Me._lblAux_10.TabIndex = 31
        Me._lblAux_10.Text = "Reativo:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9,Short))
        Me._lblAux_9.Location = New System.Drawing.Point(264, 387)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(61, 14)
        Me._lblAux_9.TabIndex = 25
        Me._lblAux_9.Text = "Médias:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8,Short))
        Me._lblAux_8.Location = New System.Drawing.Point(253, 13)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(28, 14)
        Me._lblAux_8.TabIndex = 6
        Me._lblAux_8.Text = "até"
        '
        '_lblAux_7
        '
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7,Short))
        Me._lblAux_7.Location = New System.Drawing.Point(181, 13)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(22, 14)
        Me._lblAux_7.TabIndex = 4
        Me._lblAux_7.Text = "de"
        '
        '_lblAux_6
        '
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6,Short))
        Me._lblAux_6.Location = New System.Drawing.Point(139, 13)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(42, 14)
        Me._lblAux_6.TabIndex = 3
        Me._lblAux_6.Text = "Meses:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5,Short))
        Me._lblAux_5.Location = New System.Drawing.Point(54, 13)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(27, 14)
        Me._lblAux_5.TabIndex = 1
        Me._lblAux_5.Text = "Ano:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4,Short))
        Me._lblAux_4.Location = New System.Drawing.Point(6, 13)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(51, 14)
        Me._lblAux_4.TabIndex = 0
        Me._lblAux_4.Text = "Período:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3,Short))
        Me._lblAux_3.Location = New System.Drawing.Point(6, 441)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(72, 14)
        Me._lblAux_3.TabIndex = 16
        Me._lblAux_3.Text = "Total TE:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2,Short))
        Me._lblAux_2.Location = New System.Drawing.Point(6, 411)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(72, 14)
        Me._lblAux_2.TabIndex = 14
        Me._lblAux_2.Text = "Total TUSD:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1,Short))
        Me._lblAux_1.Location = New System.Drawing.Point(385, 382)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(64, 14)
        Me._lblAux_1.TabIndex = 12
        Me._lblAux_1.Text = "Consumo:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0,Short))
        Me._lblAux_0.Location = New System.Drawing.Point(6, 383)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(72, 14)
        Me._lblAux_0.TabIndex = 10
        Me._lblAux_0.Text = "Total kWh:"
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(832, 19)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 20
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(556, 3)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(319, 17)
        Me.lblInfo.TabIndex = 18
        '
        'mfgdados
        '
        Me.mfgdados.Location = New System.Drawing.Point(9, 68)
        Me.mfgdados.Name = "mfgdados"
        Me.mfgdados.OcxState = CType(resources.GetObject("mfgdados.OcxState"),System.Windows.Forms.AxHost.State)
        Me.mfgdados.Size = New System.Drawing.Size(874, 295)
        Me.mfgdados.TabIndex = 36
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(152, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(42, 14)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Meses:"
        '
        'cmbMatricula
        '
        Me.cmbMatricula.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMatricula.FormattingEnabled = true
        Me.cmbMatricula.Items.AddRange(New Object() {"Todos", "Associados", "Não Associados"})
        Me.cmbMatricula.Location = New System.Drawing.Point(200, 41)
        Me.cmbMatricula.Name = "cmbMatricula"
        Me.cmbMatricula.Size = New System.Drawing.Size(120, 21)
        Me.cmbMatricula.TabIndex = 38
        '
        'frmRelMediaTusd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(887, 464)
        Me.ControlBox = false
        Me.Controls.Add(Me.cmbMatricula)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mfgdados)
        Me.Controls.Add(Me.txtTotalCofins)
        Me.Controls.Add(Me.txtTotalPis)
        Me.Controls.Add(Me.txtTotalIcms)
        Me.Controls.Add(Me.txtTotalVlrkW)
        Me.Controls.Add(Me.txtTotalVlrkVArh)
        Me.Controls.Add(Me.txtMediaTE)
        Me.Controls.Add(Me.txtMediaTUSD)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.txtAno)
        Me.Controls.Add(Me.cmbMesFim)
        Me.Controls.Add(Me.cmbMesIni)
        Me.Controls.Add(Me.txtTotalTE)
        Me.Controls.Add(Me.txtTotalTUSD)
        Me.Controls.Add(Me.txtTotalVlrkWh)
        Me.Controls.Add(Me.txtTotalkWh)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me._lblAux_14)
        Me.Controls.Add(Me._lblAux_13)
        Me.Controls.Add(Me._lblAux_12)
        Me.Controls.Add(Me._lblAux_11)
        Me.Controls.Add(Me._lblAux_10)
        Me.Controls.Add(Me._lblAux_9)
        Me.Controls.Add(Me._lblAux_8)
        Me.Controls.Add(Me._lblAux_7)
        Me.Controls.Add(Me._lblAux_6)
        Me.Controls.Add(Me._lblAux_5)
        Me.Controls.Add(Me._lblAux_4)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = true
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmRelMediaTusd"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório Transferência Tusd"
        CType(Me.lblAux,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.mfgdados,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents mfgdados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMatricula As System.Windows.Forms.ComboBox
#End Region
End Class
