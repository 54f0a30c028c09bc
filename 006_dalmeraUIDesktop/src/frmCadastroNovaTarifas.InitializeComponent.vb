' Builds a fixed-size tariff form and handles its load and its group B conventional value box. The
' form holds a date combo box, a row of buttons, and a tab control with one grid for group A and
' three sub-tab grids for group B. Four more grids and four borderless value boxes sit outside the
' tabs and start hidden. Load prepares the four tab grids and the combo box, and only then raises
' vPrepararFlexGrid, which the Enter handler checks. Leaving the conventional value box passes its
' text and mfgGrupoBCN to AtualizaValorGrade.
Option Strict Off
Option Explicit On

Imports dalmera.Util.Utilitario
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports dalmera.UI.Desktop.Util
Imports dalmera.UI.Desktop.Util.Caixas
Imports dalmera.Util

Partial Friend Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Placed at the right end of ProgressBar: the bar starts at x 1 and is 1117 wide, so it ends
    ''' at 1118, and this label starts at 1117, overlapping it by one pixel.
    ''' </summary>
    Public WithEvents lblPerc As System.Windows.Forms.Label

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroNovaTarifas))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdComposicao = New System.Windows.Forms.Button
        Me.cmdExcluir = New System.Windows.Forms.Button
        Me.cmbData = New System.Windows.Forms.ComboBox
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdLocalizar = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdSalvar = New System.Windows.Forms.Button
        Me.sstTarifas = New System.Windows.Forms.TabControl
        Me._sstTarifas_TabPage0 = New System.Windows.Forms.TabPage
        Me.mfgGrupoA = New AxMSFlexGridLib.AxMSFlexGrid
        Me._sstTarifas_TabPage1 = New System.Windows.Forms.TabPage
        Me.sstSubTarifas = New System.Windows.Forms.TabControl
        Me._sstSubTarifas_TabPage0 = New System.Windows.Forms.TabPage
        Me.mfgGrupoBCN = New AxMSFlexGridLib.AxMSFlexGrid
        Me._sstSubTarifas_TabPage1 = New System.Windows.Forms.TabPage
        Me.mfgGrupoBBX = New AxMSFlexGridLib.AxMSFlexGrid
        Me._sstSubTarifas_TabPage2 = New System.Windows.Forms.TabPage
        Me.mfgGrupoBBR = New AxMSFlexGridLib.AxMSFlexGrid
        Me.txtValorGrupoBCn = New System.Windows.Forms.TextBox
        Me.txtValorGrupoBBx = New System.Windows.Forms.TextBox
        Me.txtValorGrupoBBr = New System.Windows.Forms.TextBox
        Me.txtValorGrupoA = New System.Windows.Forms.TextBox
        Me.mfgGrupoBBXCodigos = New AxMSFlexGridLib.AxMSFlexGrid
        Me.mfgGrupoBBRCodigos = New AxMSFlexGridLib.AxMSFlexGrid
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.mfgGrupoACodigos = New AxMSFlexGridLib.AxMSFlexGrid
        Me.mfgGrupoBCNCodigos = New AxMSFlexGridLib.AxMSFlexGrid
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.sstTarifas.SuspendLayout()
        Me._sstTarifas_TabPage0.SuspendLayout()
        CType(Me.mfgGrupoA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._sstTarifas_TabPage1.SuspendLayout()
        Me.sstSubTarifas.SuspendLayout()
        Me._sstSubTarifas_TabPage0.SuspendLayout()
        CType(Me.mfgGrupoBCN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._sstSubTarifas_TabPage1.SuspendLayout()
        CType(Me.mfgGrupoBBX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._sstSubTarifas_TabPage2.SuspendLayout()
        CType(Me.mfgGrupoBBR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgGrupoBBXCodigos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgGrupoBBRCodigos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgGrupoACodigos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgGrupoBCNCodigos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdComposicao
        '
        Me.cmdComposicao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdComposicao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdComposicao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdComposicao.Location = New System.Drawing.Point(566, 6)
        Me.cmdComposicao.Name = "cmdComposicao"
        Me.cmdComposicao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdComposicao.Size = New System.Drawing.Size(73, 25)
        Me.cmdComposicao.TabIndex = 23
        Me.cmdComposicao.TabStop = False
        Me.cmdComposicao.Text = "&Composição"
        Me.cmdComposicao.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(341, 6)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
        Me.cmdExcluir.TabIndex = 20
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmbData
        '
        Me.cmbData.BackColor = System.Drawing.SystemColors.Window
        Me.cmbData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbData.Location = New System.Drawing.Point(3, 9)
        Me.cmbData.Name = "cmbData"
        Me.cmbData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbData.Size = New System.Drawing.Size(190, 21)
        Me.cmbData.TabIndex = 0
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(414, 6)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 3
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(195, 6)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdLocalizar.TabIndex = 1
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(487, 6)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 4
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(268, 6)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 2
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'sstTarifas
        '
        Me.sstTarifas.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.sstTarifas.Controls.Add(Me._sstTarifas_TabPage0)
        Me.sstTarifas.Controls.Add(Me._sstTarifas_TabPage1)
        Me.sstTarifas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sstTarifas.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstTarifas.Location = New System.Drawing.Point(3, 57)
        Me.sstTarifas.Name = "sstTarifas"
        Me.sstTarifas.SelectedIndex = 0
        Me.sstTarifas.Size = New System.Drawing.Size(1157, 397)
        Me.sstTarifas.TabIndex = 5
        '
        '_sstTarifas_TabPage0
        '
        Me._sstTarifas_TabPage0.Controls.Add(Me.mfgGrupoA)
        Me._sstTarifas_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sstTarifas_TabPage0.Name = "_sstTarifas_TabPage0"
        Me._sstTarifas_TabPage0.Size = New System.Drawing.Size(1149, 371)
        Me._sstTarifas_TabPage0.TabIndex = 0
        Me._sstTarifas_TabPage0.Text = "G R U P O   A"
        '
        'mfgGrupoA
        '
        Me.mfgGrupoA.Location = New System.Drawing.Point(3, 19)
        Me.mfgGrupoA.Name = "mfgGrupoA"
        Me.mfgGrupoA.OcxState = CType(resources.GetObject("mfgGrupoA.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoA.Size = New System.Drawing.Size(1134, 352)
        Me.mfgGrupoA.TabIndex = 6
        '
        '_sstTarifas_TabPage1
        '
        Me._sstTarifas_TabPage1.Controls.Add(Me.sstSubTarifas)
        Me._sstTarifas_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sstTarifas_TabPage1.Name = "_sstTarifas_TabPage1"
        Me._sstTarifas_TabPage1.Size = New System.Drawing.Size(1149, 371)
        Me._sstTarifas_TabPage1.TabIndex = 1
        Me._sstTarifas_TabPage1.Text = "G R U P O   B"
        '
        'sstSubTarifas
        '
        Me.sstSubTarifas.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.sstSubTarifas.Controls.Add(Me._sstSubTarifas_TabPage0)
        Me.sstSubTarifas.Controls.Add(Me._sstSubTarifas_TabPage1)
        Me.sstSubTarifas.Controls.Add(Me._sstSubTarifas_TabPage2)
        Me.sstSubTarifas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sstSubTarifas.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstSubTarifas.Location = New System.Drawing.Point(1, 4)
        Me.sstSubTarifas.Name = "sstSubTarifas"
        Me.sstSubTarifas.SelectedIndex = 0
        Me.sstSubTarifas.Size = New System.Drawing.Size(1154, 372)
        Me.sstSubTarifas.TabIndex = 8
        '
        '_sstSubTarifas_TabPage0
        '
        Me._sstSubTarifas_TabPage0.Controls.Add(Me.mfgGrupoBCN)
        Me._sstSubTarifas_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sstSubTarifas_TabPage0.Name = "_sstSubTarifas_TabPage0"
        Me._sstSubTarifas_TabPage0.Size = New System.Drawing.Size(1146, 346)
        Me._sstSubTarifas_TabPage0.TabIndex = 0
        Me._sstSubTarifas_TabPage0.Text = "C O N V E N C I O N A L"
        '
        'mfgGrupoBCN
        '
        Me.mfgGrupoBCN.Location = New System.Drawing.Point(3, 3)
        Me.mfgGrupoBCN.Name = "mfgGrupoBCN"
        Me.mfgGrupoBCN.OcxState = CType(resources.GetObject("mfgGrupoBCN.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoBCN.Size = New System.Drawing.Size(1132, 331)
        Me.mfgGrupoBCN.TabIndex = 9
        '
        '_sstSubTarifas_TabPage1
        '
        Me._sstSubTarifas_TabPage1.Controls.Add(Me.mfgGrupoBBX)
        Me._sstSubTarifas_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sstSubTarifas_TabPage1.Name = "_sstSubTarifas_TabPage1"
        Me._sstSubTarifas_TabPage1.Size = New System.Drawing.Size(1146, 346)
        Me._sstSubTarifas_TabPage1.TabIndex = 1
        Me._sstSubTarifas_TabPage1.Text = "B A I X A  R E N D A"
        '
        'mfgGrupoBBX
        '
        Me.mfgGrupoBBX.Location = New System.Drawing.Point(3, 3)
        Me.mfgGrupoBBX.Name = "mfgGrupoBBX"
        Me.mfgGrupoBBX.OcxState = CType(resources.GetObject("mfgGrupoBBX.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoBBX.Size = New System.Drawing.Size(1127, 316)
        Me.mfgGrupoBBX.TabIndex = 11
        '
        '_sstSubTarifas_TabPage2
        '
        Me._sstSubTarifas_TabPage2.Controls.Add(Me.mfgGrupoBBR)
        Me._sstSubTarifas_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._sstSubTarifas_TabPage2.Name = "_sstSubTarifas_TabPage2"
        Me._sstSubTarifas_TabPage2.Size = New System.Drawing.Size(1146, 346)
        Me._sstSubTarifas_TabPage2.TabIndex = 2
        Me._sstSubTarifas_TabPage2.Text = "B R A N C A"
        '
        'mfgGrupoBBR
        '
        Me.mfgGrupoBBR.Location = New System.Drawing.Point(0, 3)
        Me.mfgGrupoBBR.Name = "mfgGrupoBBR"
        Me.mfgGrupoBBR.OcxState = CType(resources.GetObject("mfgGrupoBBR.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoBBR.Size = New System.Drawing.Size(1127, 320)
        Me.mfgGrupoBBR.TabIndex = 13
        '
        'txtValorGrupoBCn
        '
        Me.txtValorGrupoBCn.AcceptsReturn = True
        Me.txtValorGrupoBCn.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorGrupoBCn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValorGrupoBCn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorGrupoBCn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorGrupoBCn.Location = New System.Drawing.Point(1166, 43)
        Me.txtValorGrupoBCn.MaxLength = 0
        Me.txtValorGrupoBCn.Name = "txtValorGrupoBCn"
        Me.txtValorGrupoBCn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorGrupoBCn.Size = New System.Drawing.Size(52, 14)
        Me.txtValorGrupoBCn.TabIndex = 10
        Me.txtValorGrupoBCn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValorGrupoBCn.Visible = False
        '
        'txtValorGrupoBBx
        '
        Me.txtValorGrupoBBx.AcceptsReturn = True
        Me.txtValorGrupoBBx.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorGrupoBBx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValorGrupoBBx.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorGrupoBBx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorGrupoBBx.Location = New System.Drawing.Point(1210, 43)
        Me.txtValorGrupoBBx.MaxLength = 0
        Me.txtValorGrupoBBx.Name = "txtValorGrupoBBx"
        Me.txtValorGrupoBBx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorGrupoBBx.Size = New System.Drawing.Size(52, 14)
        Me.txtValorGrupoBBx.TabIndex = 12
        Me.txtValorGrupoBBx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValorGrupoBBx.Visible = False
        '
        'txtValorGrupoBBr
        '
        Me.txtValorGrupoBBr.AcceptsReturn = True
        Me.txtValorGrupoBBr.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorGrupoBBr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValorGrupoBBr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorGrupoBBr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorGrupoBBr.Location = New System.Drawing.Point(1166, 43)
        Me.txtValorGrupoBBr.MaxLength = 0
        Me.txtValorGrupoBBr.Name = "txtValorGrupoBBr"
        Me.txtValorGrupoBBr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorGrupoBBr.Size = New System.Drawing.Size(52, 14)
        Me.txtValorGrupoBBr.TabIndex = 14
        Me.txtValorGrupoBBr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValorGrupoBBr.Visible = False
        '
        'txtValorGrupoA
        '
        Me.txtValorGrupoA.AcceptsReturn = True
        Me.txtValorGrupoA.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorGrupoA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValorGrupoA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorGrupoA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorGrupoA.Location = New System.Drawing.Point(1166, 45)
        Me.txtValorGrupoA.MaxLength = 0
        Me.txtValorGrupoA.Name = "txtValorGrupoA"
        Me.txtValorGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorGrupoA.Size = New System.Drawing.Size(52, 14)
        Me.txtValorGrupoA.TabIndex = 7
        Me.txtValorGrupoA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValorGrupoA.Visible = False
        '
        'mfgGrupoBBXCodigos
        '
        Me.mfgGrupoBBXCodigos.Location = New System.Drawing.Point(1046, 1)
        Me.mfgGrupoBBXCodigos.Name = "mfgGrupoBBXCodigos"
        Me.mfgGrupoBBXCodigos.OcxState = CType(resources.GetObject("mfgGrupoBBXCodigos.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoBBXCodigos.Size = New System.Drawing.Size(100, 50)
        Me.mfgGrupoBBXCodigos.TabIndex = 15
        Me.mfgGrupoBBXCodigos.Visible = False
        '
        'mfgGrupoBBRCodigos
        '
        Me.mfgGrupoBBRCodigos.Location = New System.Drawing.Point(931, 9)
        Me.mfgGrupoBBRCodigos.Name = "mfgGrupoBBRCodigos"
        Me.mfgGrupoBBRCodigos.OcxState = CType(resources.GetObject("mfgGrupoBBRCodigos.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoBBRCodigos.Size = New System.Drawing.Size(100, 50)
        Me.mfgGrupoBBRCodigos.TabIndex = 16
        Me.mfgGrupoBBRCodigos.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(1, 472)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(1117, 17)
        Me.ProgressBar.TabIndex = 17
        '
        'mfgGrupoACodigos
        '
        Me.mfgGrupoACodigos.Location = New System.Drawing.Point(659, 6)
        Me.mfgGrupoACodigos.Name = "mfgGrupoACodigos"
        Me.mfgGrupoACodigos.OcxState = CType(resources.GetObject("mfgGrupoACodigos.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoACodigos.Size = New System.Drawing.Size(143, 51)
        Me.mfgGrupoACodigos.TabIndex = 21
        Me.mfgGrupoACodigos.Visible = False
        '
        'mfgGrupoBCNCodigos
        '
        Me.mfgGrupoBCNCodigos.Location = New System.Drawing.Point(813, 6)
        Me.mfgGrupoBCNCodigos.Name = "mfgGrupoBCNCodigos"
        Me.mfgGrupoBCNCodigos.OcxState = CType(resources.GetObject("mfgGrupoBCNCodigos.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgGrupoBCNCodigos.Size = New System.Drawing.Size(100, 50)
        Me.mfgGrupoBCNCodigos.TabIndex = 22
        Me.mfgGrupoBCNCodigos.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(1, 456)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(1157, 17)
        Me.lblInfo.TabIndex = 19
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(1117, 472)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(41, 17)
        Me.lblPerc.TabIndex = 18
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmCadastroNovaTarifas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1158, 492)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtValorGrupoA)
        Me.Controls.Add(Me.txtValorGrupoBCn)
        Me.Controls.Add(Me.txtValorGrupoBBx)
        Me.Controls.Add(Me.txtValorGrupoBBr)
        Me.Controls.Add(Me.cmdComposicao)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmbData)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.sstTarifas)
        Me.Controls.Add(Me.mfgGrupoBBXCodigos)
        Me.Controls.Add(Me.mfgGrupoBBRCodigos)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.mfgGrupoACodigos)
        Me.Controls.Add(Me.mfgGrupoBCNCodigos)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1174, 531)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1174, 531)
        Me.Name = "frmCadastroNovaTarifas"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Tarifas"
        Me.sstTarifas.ResumeLayout(False)
        Me._sstTarifas_TabPage0.ResumeLayout(False)
        CType(Me.mfgGrupoA, System.ComponentModel.ISupportInitialize).EndInit()
        Me._sstTarifas_TabPage1.ResumeLayout(False)
        Me.sstSubTarifas.ResumeLayout(False)
        Me._sstSubTarifas_TabPage0.ResumeLayout(False)
        CType(Me.mfgGrupoBCN, System.ComponentModel.ISupportInitialize).EndInit()
        Me._sstSubTarifas_TabPage1.ResumeLayout(False)
        CType(Me.mfgGrupoBBX, System.ComponentModel.ISupportInitialize).EndInit()
        Me._sstSubTarifas_TabPage2.ResumeLayout(False)
        CType(Me.mfgGrupoBBR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgGrupoBBXCodigos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgGrupoBBRCodigos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgGrupoACodigos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgGrupoBCNCodigos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 

#Region "Evento do Fomulário"

    Private Sub frmCadTarifas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' The flag stays False while the grids and the combo box are filled, so the Enter
            ' handler does not select text during loading. If any of these steps throws, the catch
            ' leaves it False.
            vPrepararFlexGrid = False

            PrepararFlexGridGrupoA()

            PrepararFlexGridGrupoBCN()

            PrepararFlexGridGrupoBBX()

            PrepararFlexGridGrupoBBR()

            ' The combo box is filled only after all four grids have been prepared.
            PreencheCombobox()

            ' This is set before SetaVariaveis, so that call already runs with the flag True.
            vPrepararFlexGrid = True

            SetaVariaveis()

        Catch ex As Exception
            ' The fixed message is followed by the exception text, and the form is closed,
            ' since its grids are not ready.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! " & ex.Message, "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Me.Close()

        End Try


    End Sub
    Private Sub frmCadTarifas_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try



        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try

    End Sub

#End Region

    Private Sub txtValorGrupoBCn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoBCn.Leave
        Try

            ' This runs on every exit from the box, even when nothing was edited.
            AtualizaValorGrade(mfgGrupoBCN, txtValorGrupoBCn)

        Catch ex As Exception
            ' Unlike the load handler, this message omits the exception text, and the form stays
            ' open.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try
    End Sub
    Private Sub txtValorGrupoBCn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoBCn.Enter
        Try
            ' Selecting all of the text on entry lets typing replace the old value. This is
            ' skipped until loading has finished.
            If vPrepararFlexGrid = True Then
                With txtValorGrupoBCn
                    .SelectionStart = 0
                    ' For a text of "12,50", the length is 5, so all five characters are selected.
                    .SelectionLength = .Text.Length
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try

    End Sub

End Class
