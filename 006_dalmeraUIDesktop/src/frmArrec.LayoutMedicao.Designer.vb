Partial Class frmArrec
  Inherits System.Windows.Forms.Form
  
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrec))
        Me.txtGAHConstkVArhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAuxi_88.AutoSize = True
        Me._lblAuxi_88.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_88.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_88.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_88.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_88, CType(88, Short))
        Me._lblAuxi_88.Location = New System.Drawing.Point(297, 17)
        Me._lblAuxi_88.Name = "_lblAuxi_88"
        Me._lblAuxi_88.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_88.Size = New System.Drawing.Size(57, 13)
        Me._lblAuxi_88.TabIndex = 230
        Me._lblAuxi_88.Text = "kW Ponta:"
        Me._lblAuxi_86.AutoSize = True
        Me._lblAuxi_86.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_86.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_86.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_86.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_86, CType(86, Short))
        Me._lblAuxi_86.Location = New System.Drawing.Point(4, 17)
        Me._lblAuxi_86.Name = "_lblAuxi_86"
        Me._lblAuxi_86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_86.Size = New System.Drawing.Size(63, 13)
        Me._lblAuxi_86.TabIndex = 228
        Me._lblAuxi_86.Text = "kWh Ponta:"
        Me._lblAuxi_87.AutoSize = True
        Me._lblAuxi_87.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_87.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_87.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_87.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_87, CType(87, Short))
        Me._lblAuxi_87.Location = New System.Drawing.Point(4, 40)
        Me._lblAuxi_87.Name = "_lblAuxi_87"
        Me._lblAuxi_87.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_87.Size = New System.Drawing.Size(76, 13)
        Me._lblAuxi_87.TabIndex = 234
        Me._lblAuxi_87.Text = "kWh F. Ponta:"
        Me._lblAuxi_89.AutoSize = True
        Me._lblAuxi_89.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_89.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_89.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_89.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_89, CType(89, Short))
        Me._lblAuxi_89.Location = New System.Drawing.Point(297, 40)
        Me._lblAuxi_89.Name = "_lblAuxi_89"
        Me._lblAuxi_89.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_89.Size = New System.Drawing.Size(70, 13)
        Me._lblAuxi_89.TabIndex = 236
        Me._lblAuxi_89.Text = "kW F. Ponta:"
        Me._lblAuxi_91.AutoSize = True
        Me._lblAuxi_91.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_91.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_91.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_91.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_91, CType(91, Short))
        Me._lblAuxi_91.Location = New System.Drawing.Point(587, 40)
        Me._lblAuxi_91.Name = "_lblAuxi_91"
        Me._lblAuxi_91.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_91.Size = New System.Drawing.Size(83, 13)
        Me._lblAuxi_91.TabIndex = 238
        Me._lblAuxi_91.Text = "kVArh F. Ponta:"
        Me._lblAuxi_90.AutoSize = True
        Me._lblAuxi_90.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_90.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_90.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_90, CType(90, Short))
        Me._lblAuxi_90.Location = New System.Drawing.Point(587, 17)
        Me._lblAuxi_90.Name = "_lblAuxi_90"
        Me._lblAuxi_90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_90.Size = New System.Drawing.Size(70, 13)
        Me._lblAuxi_90.TabIndex = 232
        Me._lblAuxi_90.Text = "kVArh Ponta:"
        Me.fmeAuxAC.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAuxAC.Controls.Add(Me.txtGACConstkWh)
        Me.fmeAuxAC.Controls.Add(Me.txtGACConstkW)
        Me.fmeAuxAC.Controls.Add(Me.txtGACConstkVArh)
        Me.fmeAuxAC.Controls.Add(Me._lblAuxi_93)
        Me.fmeAuxAC.Controls.Add(Me._lblAuxi_92)
        Me.fmeAuxAC.Controls.Add(Me._lblAuxi_94)
        Me.fmeAuxAC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAuxAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxAC.Location = New System.Drawing.Point(4, 164)
        Me.fmeAuxAC.Name = "fmeAuxAC"
        Me.fmeAuxAC.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAuxAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAuxAC.Size = New System.Drawing.Size(827, 64)
        Me.fmeAuxAC.TabIndex = 220
        Me.fmeAuxAC.TabStop = False
        Me.fmeAuxAC.Text = "Constantes"
        Me.txtGACConstkWh.AcceptsReturn = True
        Me.txtGACConstkWh.BackColor = System.Drawing.SystemColors.Control
        Me.txtGACConstkWh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGACConstkWh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGACConstkWh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGACConstkWh.Location = New System.Drawing.Point(57, 13)
        Me.txtGACConstkWh.MaxLength = 0
        Me.txtGACConstkWh.Name = "txtGACConstkWh"
        Me.txtGACConstkWh.ReadOnly = True
        Me.txtGACConstkWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGACConstkWh.Size = New System.Drawing.Size(97, 21)
        Me.txtGACConstkWh.TabIndex = 222
        Me.txtGACConstkWh.TabStop = False
        Me.txtGACConstkWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGACConstkW.AcceptsReturn = True
        Me.txtGACConstkW.BackColor = System.Drawing.SystemColors.Control
        Me.txtGACConstkW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGACConstkW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGACConstkW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGACConstkW.Location = New System.Drawing.Point(313, 13)
        Me.txtGACConstkW.MaxLength = 0
        Me.txtGACConstkW.Name = "txtGACConstkW"
        Me.txtGACConstkW.ReadOnly = True
        Me.txtGACConstkW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGACConstkW.Size = New System.Drawing.Size(97, 21)
        Me.txtGACConstkW.TabIndex = 224
        Me.txtGACConstkW.TabStop = False
        Me.txtGACConstkW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGACConstkVArh.AcceptsReturn = True
        Me.txtGACConstkVArh.BackColor = System.Drawing.SystemColors.Control
        Me.txtGACConstkVArh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGACConstkVArh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGACConstkVArh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGACConstkVArh.Location = New System.Drawing.Point(533, 13)
        Me.txtGACConstkVArh.MaxLength = 0
        Me.txtGACConstkVArh.Name = "txtGACConstkVArh"
        Me.txtGACConstkVArh.ReadOnly = True
        Me.txtGACConstkVArh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGACConstkVArh.Size = New System.Drawing.Size(97, 21)
        Me.txtGACConstkVArh.TabIndex = 226
        Me.txtGACConstkVArh.TabStop = False
        Me.txtGACConstkVArh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAuxi_93.AutoSize = True
        Me._lblAuxi_93.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_93.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_93.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_93.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_93, CType(93, Short))
        Me._lblAuxi_93.Location = New System.Drawing.Point(283, 17)
        Me._lblAuxi_93.Name = "_lblAuxi_93"
        Me._lblAuxi_93.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_93.Size = New System.Drawing.Size(26, 13)
        Me._lblAuxi_93.TabIndex = 223
        Me._lblAuxi_93.Text = "kW:"
        Me._lblAuxi_92.AutoSize = True
        Me._lblAuxi_92.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_92.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_92.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_92.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_92, CType(92, Short))
        Me._lblAuxi_92.Location = New System.Drawing.Point(4, 17)
        Me._lblAuxi_92.Name = "_lblAuxi_92"
        Me._lblAuxi_92.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_92.Size = New System.Drawing.Size(32, 13)
        Me._lblAuxi_92.TabIndex = 221
        Me._lblAuxi_92.Text = "kWh:"
        Me._lblAuxi_94.AutoSize = True
        Me._lblAuxi_94.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_94.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_94.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_94.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_94, CType(94, Short))
        Me._lblAuxi_94.Location = New System.Drawing.Point(491, 17)
        Me._lblAuxi_94.Name = "_lblAuxi_94"
        Me._lblAuxi_94.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_94.Size = New System.Drawing.Size(39, 13)
        Me._lblAuxi_94.TabIndex = 225
        Me._lblAuxi_94.Text = "kVArh:"
        Me.fmeAuxB.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAuxB.Controls.Add(Me.txtGBConstKvarh)
        Me.fmeAuxB.Controls.Add(Me.txtGBConstante)
        Me.fmeAuxB.Controls.Add(Me._lblAuxi_84)
        Me.fmeAuxB.Controls.Add(Me._lblAuxi_85)
        Me.fmeAuxB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAuxB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxB.Location = New System.Drawing.Point(4, 194)
        Me.fmeAuxB.Name = "fmeAuxB"
        Me.fmeAuxB.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAuxB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAuxB.Size = New System.Drawing.Size(827, 64)
        Me.fmeAuxB.TabIndex = 215
        Me.fmeAuxB.TabStop = False
        Me.fmeAuxB.Text = "Constantes"
        Me.txtGBConstKvarh.AcceptsReturn = True
        Me.txtGBConstKvarh.BackColor = System.Drawing.SystemColors.Control
        Me.txtGBConstKvarh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGBConstKvarh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGBConstKvarh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGBConstKvarh.Location = New System.Drawing.Point(280, 13)
        Me.txtGBConstKvarh.MaxLength = 0
        Me.txtGBConstKvarh.Name = "txtGBConstKvarh"
        Me.txtGBConstKvarh.ReadOnly = True
        Me.txtGBConstKvarh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGBConstKvarh.Size = New System.Drawing.Size(97, 21)
        Me.txtGBConstKvarh.TabIndex = 219
        Me.txtGBConstKvarh.TabStop = False
        Me.txtGBConstKvarh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGBConstante.AcceptsReturn = True
        Me.txtGBConstante.BackColor = System.Drawing.SystemColors.Control
        Me.txtGBConstante.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGBConstante.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGBConstante.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGBConstante.Location = New System.Drawing.Point(63, 13)
        Me.txtGBConstante.MaxLength = 0
        Me.txtGBConstante.Name = "txtGBConstante"
        Me.txtGBConstante.ReadOnly = True
        Me.txtGBConstante.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGBConstante.Size = New System.Drawing.Size(97, 21)
        Me.txtGBConstante.TabIndex = 217
        Me.txtGBConstante.TabStop = False
        Me.txtGBConstante.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAuxi_84.AutoSize = True
        Me._lblAuxi_84.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_84.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_84.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_84, CType(84, Short))
        Me._lblAuxi_84.Location = New System.Drawing.Point(4, 17)
        Me._lblAuxi_84.Name = "_lblAuxi_84"
        Me._lblAuxi_84.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_84.Size = New System.Drawing.Size(61, 13)
        Me._lblAuxi_84.TabIndex = 216
        Me._lblAuxi_84.Text = "Constante:"
        Me._lblAuxi_85.AutoSize = True
        Me._lblAuxi_85.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_85.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_85.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_85.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_85, CType(85, Short))
        Me._lblAuxi_85.Location = New System.Drawing.Point(207, 17)
        Me._lblAuxi_85.Name = "_lblAuxi_85"
        Me._lblAuxi_85.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_85.Size = New System.Drawing.Size(74, 13)
        Me._lblAuxi_85.TabIndex = 218
        Me._lblAuxi_85.Text = "Const. kVArh:"
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtPerdas)
        Me._fmeAux_0.Controls.Add(Me.txtLacre)
        Me._fmeAux_0.Controls.Add(Me.txtMarca)
        Me._fmeAux_0.Controls.Add(Me.txtDteFab)
        Me._fmeAux_0.Controls.Add(Me.txtDteInst)
        Me._fmeAux_0.Controls.Add(Me.txtMedkVArh)
        Me._fmeAux_0.Controls.Add(Me.txtMedkW)
        Me._fmeAux_0.Controls.Add(Me.txtMedkWh)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_81)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_83)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_82)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_80)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_79)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_78)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_77)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_76)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(4, 68)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(827, 87)
        Me._fmeAux_0.TabIndex = 198
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Número dos Medidores"
        Me.txtPerdas.AcceptsReturn = True
        Me.txtPerdas.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerdas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPerdas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerdas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerdas.Location = New System.Drawing.Point(666, 13)
        Me.txtPerdas.MaxLength = 0
        Me.txtPerdas.Name = "txtPerdas"
        Me.txtPerdas.ReadOnly = True
        Me.txtPerdas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPerdas.Size = New System.Drawing.Size(89, 21)
        Me.txtPerdas.TabIndex = 206
        Me.txtPerdas.TabStop = False
        Me.txtLacre.AcceptsReturn = True
        Me.txtLacre.BackColor = System.Drawing.SystemColors.Control
        Me.txtLacre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLacre.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLacre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLacre.Location = New System.Drawing.Point(57, 60)
        Me.txtLacre.MaxLength = 0
        Me.txtLacre.Name = "txtLacre"
        Me.txtLacre.ReadOnly = True
        Me.txtLacre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLacre.Size = New System.Drawing.Size(516, 21)
        Me.txtLacre.TabIndex = 212
        Me.txtLacre.TabStop = False
        Me.txtLacre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMarca.AcceptsReturn = True
        Me.txtMarca.BackColor = System.Drawing.SystemColors.Control
        Me.txtMarca.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMarca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMarca.Location = New System.Drawing.Point(57, 36)
        Me.txtMarca.MaxLength = 0
        Me.txtMarca.Name = "txtMarca"
        Me.txtMarca.ReadOnly = True
        Me.txtMarca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMarca.Size = New System.Drawing.Size(516, 21)
        Me.txtMarca.TabIndex = 208
        Me.txtMarca.TabStop = False
        Me.txtMarca.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDteFab.AcceptsReturn = True
        Me.txtDteFab.BackColor = System.Drawing.SystemColors.Control
        Me.txtDteFab.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDteFab.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDteFab.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDteFab.Location = New System.Drawing.Point(666, 60)
        Me.txtDteFab.MaxLength = 0
        Me.txtDteFab.Name = "txtDteFab"
        Me.txtDteFab.ReadOnly = True
        Me.txtDteFab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDteFab.Size = New System.Drawing.Size(89, 21)
        Me.txtDteFab.TabIndex = 214
        Me.txtDteFab.TabStop = False
        Me.txtDteFab.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDteInst.AcceptsReturn = True
        Me.txtDteInst.BackColor = System.Drawing.SystemColors.Control
        Me.txtDteInst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDteInst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDteInst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDteInst.Location = New System.Drawing.Point(666, 36)
        Me.txtDteInst.MaxLength = 0
        Me.txtDteInst.Name = "txtDteInst"
        Me.txtDteInst.ReadOnly = True
        Me.txtDteInst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDteInst.Size = New System.Drawing.Size(89, 21)
        Me.txtDteInst.TabIndex = 210
        Me.txtDteInst.TabStop = False
        Me.txtDteInst.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMedkVArh.AcceptsReturn = True
        Me.txtMedkVArh.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedkVArh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedkVArh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedkVArh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedkVArh.Location = New System.Drawing.Point(463, 13)
        Me.txtMedkVArh.MaxLength = 0
        Me.txtMedkVArh.Name = "txtMedkVArh"
        Me.txtMedkVArh.ReadOnly = True
        Me.txtMedkVArh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedkVArh.Size = New System.Drawing.Size(89, 21)
        Me.txtMedkVArh.TabIndex = 204
        Me.txtMedkVArh.TabStop = False
        Me.txtMedkVArh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMedkW.AcceptsReturn = True
        Me.txtMedkW.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedkW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedkW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedkW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedkW.Location = New System.Drawing.Point(260, 13)
        Me.txtMedkW.MaxLength = 0
        Me.txtMedkW.Name = "txtMedkW"
        Me.txtMedkW.ReadOnly = True
        Me.txtMedkW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedkW.Size = New System.Drawing.Size(89, 21)
        Me.txtMedkW.TabIndex = 202
        Me.txtMedkW.TabStop = False
        Me.txtMedkW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMedkWh.AcceptsReturn = True
        Me.txtMedkWh.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedkWh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedkWh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedkWh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedkWh.Location = New System.Drawing.Point(57, 13)
        Me.txtMedkWh.MaxLength = 0
        Me.txtMedkWh.Name = "txtMedkWh"
        Me.txtMedkWh.ReadOnly = True
        Me.txtMedkWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedkWh.Size = New System.Drawing.Size(89, 21)
        Me.txtMedkWh.TabIndex = 200
        Me.txtMedkWh.TabStop = False
        Me.txtMedkWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._lblAuxi_81.AutoSize = True
        Me._lblAuxi_81.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_81.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_81.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_81.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_81, CType(81, Short))
        Me._lblAuxi_81.Location = New System.Drawing.Point(587, 17)
        Me._lblAuxi_81.Name = "_lblAuxi_81"
        Me._lblAuxi_81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_81.Size = New System.Drawing.Size(44, 13)
        Me._lblAuxi_81.TabIndex = 205
        Me._lblAuxi_81.Text = "Perdas:"
        Me._lblAuxi_83.AutoSize = True
        Me._lblAuxi_83.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_83.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_83.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_83.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_83, CType(83, Short))
        Me._lblAuxi_83.Location = New System.Drawing.Point(4, 64)
        Me._lblAuxi_83.Name = "_lblAuxi_83"
        Me._lblAuxi_83.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_83.Size = New System.Drawing.Size(42, 13)
        Me._lblAuxi_83.TabIndex = 211
        Me._lblAuxi_83.Text = "Lacres:"
        Me._lblAuxi_82.AutoSize = True
        Me._lblAuxi_82.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_82.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_82.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_82.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_82, CType(82, Short))
        Me._lblAuxi_82.Location = New System.Drawing.Point(4, 40)
        Me._lblAuxi_82.Name = "_lblAuxi_82"
        Me._lblAuxi_82.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_82.Size = New System.Drawing.Size(40, 13)
        Me._lblAuxi_82.TabIndex = 207
        Me._lblAuxi_82.Text = "Marca:"
        Me._lblAuxi_80.AutoSize = True
        Me._lblAuxi_80.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_80.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_80.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_80.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_80, CType(80, Short))
        Me._lblAuxi_80.Location = New System.Drawing.Point(587, 64)
        Me._lblAuxi_80.Name = "_lblAuxi_80"
        Me._lblAuxi_80.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_80.Size = New System.Drawing.Size(63, 13)
        Me._lblAuxi_80.TabIndex = 213
        Me._lblAuxi_80.Text = "Fabricação:"
        Me._lblAuxi_79.AutoSize = True
        Me._lblAuxi_79.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_79.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_79.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_79.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_79, CType(79, Short))
        Me._lblAuxi_79.Location = New System.Drawing.Point(587, 40)
        Me._lblAuxi_79.Name = "_lblAuxi_79"
        Me._lblAuxi_79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_79.Size = New System.Drawing.Size(53, 13)
        Me._lblAuxi_79.TabIndex = 209
        Me._lblAuxi_79.Text = "Instação:"
        Me._lblAuxi_78.AutoSize = True
        Me._lblAuxi_78.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_78.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_78.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_78.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_78, CType(78, Short))
        Me._lblAuxi_78.Location = New System.Drawing.Point(379, 17)
        Me._lblAuxi_78.Name = "_lblAuxi_78"
        Me._lblAuxi_78.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_78.Size = New System.Drawing.Size(53, 13)
        Me._lblAuxi_78.TabIndex = 203
        Me._lblAuxi_78.Text = "N. kVArh:"
        Me._lblAuxi_77.AutoSize = True
        Me._lblAuxi_77.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_77.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_77.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_77.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_77, CType(77, Short))
        Me._lblAuxi_77.Location = New System.Drawing.Point(195, 17)
        Me._lblAuxi_77.Name = "_lblAuxi_77"
        Me._lblAuxi_77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_77.Size = New System.Drawing.Size(40, 13)
        Me._lblAuxi_77.TabIndex = 201
        Me._lblAuxi_77.Text = "N. kW:"
        Me._lblAuxi_76.AutoSize = True
        Me._lblAuxi_76.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_76.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_76.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_76.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_76, CType(76, Short))
        Me._lblAuxi_76.Location = New System.Drawing.Point(4, 17)
        Me._lblAuxi_76.Name = "_lblAuxi_76"
        Me._lblAuxi_76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_76.Size = New System.Drawing.Size(46, 13)
        Me._lblAuxi_76.TabIndex = 199
        Me._lblAuxi_76.Text = "N. kWh:"
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.cmdCarga)
        Me._fmeAux_1.Controls.Add(Me.txtCargaU)
        Me._fmeAux_1.Controls.Add(Me.txtFase)
        Me._fmeAux_1.Controls.Add(Me.txtTensao)
        Me._fmeAux_1.Controls.Add(Me.txtTrafo)
        Me._fmeAux_1.Controls.Add(Me.txtDisjuntor)
        Me._fmeAux_1.Controls.Add(Me.txtFaseLig)
        Me._fmeAux_1.Controls.Add(Me.txtTipoLig)
        Me._fmeAux_1.Controls.Add(Me.txtArea)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_75)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_68)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_69)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_70)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_71)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_72)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_73)
        Me._fmeAux_1.Controls.Add(Me._lblAuxi_74)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(4, 3)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(827, 66)
        Me._fmeAux_1.TabIndex = 180
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Outros"
        Me.txtCargaU.AcceptsReturn = True
        Me.txtCargaU.BackColor = System.Drawing.SystemColors.Control
        Me.txtCargaU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCargaU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCargaU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCargaU.Location = New System.Drawing.Point(666, 36)
        Me.txtCargaU.MaxLength = 0
        Me.txtCargaU.Name = "txtCargaU"
        Me.txtCargaU.ReadOnly = True
        Me.txtCargaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCargaU.Size = New System.Drawing.Size(89, 21)
        Me.txtCargaU.TabIndex = 196
        Me.txtCargaU.TabStop = False
        Me.txtCargaU.Text = " "
        Me.txtCargaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFase.AcceptsReturn = True
        Me.txtFase.BackColor = System.Drawing.SystemColors.Control
        Me.txtFase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFase.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFase.Location = New System.Drawing.Point(57, 13)
        Me.txtFase.MaxLength = 0
        Me.txtFase.Name = "txtFase"
        Me.txtFase.ReadOnly = True
        Me.txtFase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFase.Size = New System.Drawing.Size(89, 21)
        Me.txtFase.TabIndex = 182
        Me.txtFase.TabStop = False
        Me.txtFase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTensao.AcceptsReturn = True
        Me.txtTensao.BackColor = System.Drawing.SystemColors.Control
        Me.txtTensao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTensao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTensao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTensao.Location = New System.Drawing.Point(260, 13)
        Me.txtTensao.MaxLength = 0
        Me.txtTensao.Name = "txtTensao"
        Me.txtTensao.ReadOnly = True
        Me.txtTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTensao.Size = New System.Drawing.Size(89, 21)
        Me.txtTensao.TabIndex = 184
        Me.txtTensao.TabStop = False
        Me.txtTensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTrafo.AcceptsReturn = True
        Me.txtTrafo.BackColor = System.Drawing.SystemColors.Control
        Me.txtTrafo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrafo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrafo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrafo.Location = New System.Drawing.Point(463, 13)
        Me.txtTrafo.MaxLength = 0
        Me.txtTrafo.Name = "txtTrafo"
        Me.txtTrafo.ReadOnly = True
        Me.txtTrafo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrafo.Size = New System.Drawing.Size(89, 21)
        Me.txtTrafo.TabIndex = 186
        Me.txtTrafo.TabStop = False
        Me.txtTrafo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDisjuntor.AcceptsReturn = True
        Me.txtDisjuntor.BackColor = System.Drawing.SystemColors.Control
        Me.txtDisjuntor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisjuntor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisjuntor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisjuntor.Location = New System.Drawing.Point(666, 13)
        Me.txtDisjuntor.MaxLength = 0
        Me.txtDisjuntor.Name = "txtDisjuntor"
        Me.txtDisjuntor.ReadOnly = True
        Me.txtDisjuntor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisjuntor.Size = New System.Drawing.Size(89, 21)
        Me.txtDisjuntor.TabIndex = 188
        Me.txtDisjuntor.TabStop = False
        Me.txtDisjuntor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFaseLig.AcceptsReturn = True
        Me.txtFaseLig.BackColor = System.Drawing.SystemColors.Control
        Me.txtFaseLig.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFaseLig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaseLig.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFaseLig.Location = New System.Drawing.Point(57, 36)
        Me.txtFaseLig.MaxLength = 0
        Me.txtFaseLig.Name = "txtFaseLig"
        Me.txtFaseLig.ReadOnly = True
        Me.txtFaseLig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFaseLig.Size = New System.Drawing.Size(89, 21)
        Me.txtFaseLig.TabIndex = 190
        Me.txtFaseLig.TabStop = False
        Me.txtFaseLig.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTipoLig.AcceptsReturn = True
        Me.txtTipoLig.BackColor = System.Drawing.SystemColors.Control
        Me.txtTipoLig.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTipoLig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoLig.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTipoLig.Location = New System.Drawing.Point(260, 36)
        Me.txtTipoLig.MaxLength = 0
        Me.txtTipoLig.Name = "txtTipoLig"
        Me.txtTipoLig.ReadOnly = True
        Me.txtTipoLig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTipoLig.Size = New System.Drawing.Size(89, 21)
        Me.txtTipoLig.TabIndex = 192
        Me.txtTipoLig.TabStop = False
        Me.txtTipoLig.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtArea.AcceptsReturn = True
        Me.txtArea.BackColor = System.Drawing.SystemColors.Control
        Me.txtArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArea.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArea.Location = New System.Drawing.Point(463, 36)
        Me.txtArea.MaxLength = 0
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArea.Size = New System.Drawing.Size(89, 21)
        Me.txtArea.TabIndex = 194
        Me.txtArea.TabStop = False
        Me.txtArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAuxi_75.AutoSize = True
        Me._lblAuxi_75.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_75.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_75.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_75, CType(75, Short))
        Me._lblAuxi_75.Location = New System.Drawing.Point(587, 40)
        Me._lblAuxi_75.Name = "_lblAuxi_75"
        Me._lblAuxi_75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_75.Size = New System.Drawing.Size(66, 13)
        Me._lblAuxi_75.TabIndex = 195
        Me._lblAuxi_75.Text = "Carga Inst.:"
        Me._lblAuxi_68.AutoSize = True
        Me._lblAuxi_68.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_68.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_68.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_68.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_68, CType(68, Short))
        Me._lblAuxi_68.Location = New System.Drawing.Point(4, 17)
        Me._lblAuxi_68.Name = "_lblAuxi_68"
        Me._lblAuxi_68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_68.Size = New System.Drawing.Size(34, 13)
        Me._lblAuxi_68.TabIndex = 181
        Me._lblAuxi_68.Text = "Fase:"
        Me._lblAuxi_69.AutoSize = True
        Me._lblAuxi_69.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_69.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_69.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_69.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_69, CType(69, Short))
        Me._lblAuxi_69.Location = New System.Drawing.Point(195, 17)
        Me._lblAuxi_69.Name = "_lblAuxi_69"
        Me._lblAuxi_69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_69.Size = New System.Drawing.Size(46, 13)
        Me._lblAuxi_69.TabIndex = 183
        Me._lblAuxi_69.Text = "Tensão:"
        Me._lblAuxi_70.AutoSize = True
        Me._lblAuxi_70.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_70.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_70.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_70.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_70, CType(70, Short))
        Me._lblAuxi_70.Location = New System.Drawing.Point(379, 17)
        Me._lblAuxi_70.Name = "_lblAuxi_70"
        Me._lblAuxi_70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_70.Size = New System.Drawing.Size(37, 13)
        Me._lblAuxi_70.TabIndex = 185
        Me._lblAuxi_70.Text = "Trafo:"
        Me._lblAuxi_71.AutoSize = True
        Me._lblAuxi_71.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_71.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_71.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_71.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_71, CType(71, Short))
        Me._lblAuxi_71.Location = New System.Drawing.Point(587, 17)
        Me._lblAuxi_71.Name = "_lblAuxi_71"
        Me._lblAuxi_71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_71.Size = New System.Drawing.Size(54, 13)
        Me._lblAuxi_71.TabIndex = 187
        Me._lblAuxi_71.Text = "Disjuntor:"
        Me._lblAuxi_72.AutoSize = True
        Me._lblAuxi_72.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_72.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_72.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_72.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_72, CType(72, Short))
        Me._lblAuxi_72.Location = New System.Drawing.Point(4, 40)
        Me._lblAuxi_72.Name = "_lblAuxi_72"
        Me._lblAuxi_72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_72.Size = New System.Drawing.Size(51, 13)
        Me._lblAuxi_72.TabIndex = 189
        Me._lblAuxi_72.Text = "FaseLig.:"
        Me._lblAuxi_73.AutoSize = True
        Me._lblAuxi_73.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_73.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_73.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_73.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_73, CType(73, Short))
        Me._lblAuxi_73.Location = New System.Drawing.Point(195, 40)
        Me._lblAuxi_73.Name = "_lblAuxi_73"
        Me._lblAuxi_73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_73.Size = New System.Drawing.Size(70, 13)
        Me._lblAuxi_73.TabIndex = 191
        Me._lblAuxi_73.Text = "Tipo Ligação:"
        Me._lblAuxi_74.AutoSize = True
        Me._lblAuxi_74.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_74.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_74.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_74.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_74, CType(74, Short))
        Me._lblAuxi_74.Location = New System.Drawing.Point(379, 40)
        Me._lblAuxi_74.Name = "_lblAuxi_74"
        Me._lblAuxi_74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_74.Size = New System.Drawing.Size(89, 13)
        Me._lblAuxi_74.TabIndex = 193
        Me._lblAuxi_74.Text = "Área Construída:"
        Me.SSTab2.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage0)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage1)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage2)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage3)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage4)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage5)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage6)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage7)
        Me.SSTab2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab2.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab2.Location = New System.Drawing.Point(6, 359)
        Me.SSTab2.Name = "SSTab2"
        Me.SSTab2.SelectedIndex = 0
        Me.SSTab2.Size = New System.Drawing.Size(836, 169)
        Me.SSTab2.TabIndex = 240
        Me._SSTab2_TabPage0.Controls.Add(Me.mfgAbertas)
        Me._SSTab2_TabPage0.Controls.Add(Me._fmeAux_8)
        Me._SSTab2_TabPage0.Controls.Add(Me._fmeAux_9)
        Me._SSTab2_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage0.Name = "_SSTab2_TabPage0"
        Me._SSTab2_TabPage0.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage0.TabIndex = 0
        Me._SSTab2_TabPage0.Text = "Faturas em Aberto"
        Me.mfgAbertas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mfgAbertas.Location = New System.Drawing.Point(0, 0)
        Me.mfgAbertas.Name = "mfgAbertas"
        Me.mfgAbertas.OcxState = CType(resources.GetObject("mfgAbertas.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgAbertas.Size = New System.Drawing.Size(828, 143)
        Me.mfgAbertas.TabIndex = 241
        Me._fmeAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_8.Controls.Add(Me.txtQtdeAberto)
        Me._fmeAux_8.Controls.Add(Me.txtValorAberto)
        Me._fmeAux_8.Controls.Add(Me._lblAuxi_26)
        Me._fmeAux_8.Controls.Add(Me._lblAuxi_27)
        Me._fmeAux_8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_8, CType(8, Short))
        Me._fmeAux_8.Location = New System.Drawing.Point(694, 5)
        Me._fmeAux_8.Name = "_fmeAux_8"
        Me._fmeAux_8.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_8.Size = New System.Drawing.Size(138, 65)
        Me._fmeAux_8.TabIndex = 242
        Me._fmeAux_8.TabStop = False
        Me._fmeAux_8.Text = "Total em Aberto"
        Me.txtQtdeAberto.AcceptsReturn = True
        Me.txtQtdeAberto.BackColor = System.Drawing.SystemColors.Control
        Me.txtQtdeAberto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQtdeAberto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQtdeAberto.Location = New System.Drawing.Point(33, 15)
        Me.txtQtdeAberto.MaxLength = 0
        Me.txtQtdeAberto.Name = "txtQtdeAberto"
        Me.txtQtdeAberto.ReadOnly = True
        Me.txtQtdeAberto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtdeAberto.Size = New System.Drawing.Size(98, 21)
        Me.txtQtdeAberto.TabIndex = 244
        Me.txtQtdeAberto.TabStop = False
        Me.txtQtdeAberto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValorAberto.AcceptsReturn = True
        Me.txtValorAberto.BackColor = System.Drawing.SystemColors.Control
        Me.txtValorAberto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorAberto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorAberto.Location = New System.Drawing.Point(33, 39)
        Me.txtValorAberto.MaxLength = 0
        Me.txtValorAberto.Name = "txtValorAberto"
        Me.txtValorAberto.ReadOnly = True
        Me.txtValorAberto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorAberto.Size = New System.Drawing.Size(98, 21)
        Me.txtValorAberto.TabIndex = 246
        Me.txtValorAberto.TabStop = False
        Me.txtValorAberto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAuxi_26.AutoSize = True
        Me._lblAuxi_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_26, CType(26, Short))
        Me._lblAuxi_26.Location = New System.Drawing.Point(4, 20)
        Me._lblAuxi_26.Name = "_lblAuxi_26"
        Me._lblAuxi_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_26.Size = New System.Drawing.Size(35, 13)
        Me._lblAuxi_26.TabIndex = 243
        Me._lblAuxi_26.Text = "Qtde:"
        Me._lblAuxi_27.AutoSize = True
        Me._lblAuxi_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_27, CType(27, Short))
        Me._lblAuxi_27.Location = New System.Drawing.Point(4, 44)
        Me._lblAuxi_27.Name = "_lblAuxi_27"
        Me._lblAuxi_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_27.Size = New System.Drawing.Size(35, 13)
        Me._lblAuxi_27.TabIndex = 245
        Me._lblAuxi_27.Text = "Valor:"
        Me._fmeAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_9.Controls.Add(Me.txtValorReserva)
        Me._fmeAux_9.Controls.Add(Me.txtQtdeReserva)
        Me._fmeAux_9.Controls.Add(Me._lblAuxi_29)
        Me._fmeAux_9.Controls.Add(Me._lblAuxi_28)
        Me._fmeAux_9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_9, CType(9, Short))
        Me._fmeAux_9.Location = New System.Drawing.Point(694, 76)
        Me._fmeAux_9.Name = "_fmeAux_9"
        Me._fmeAux_9.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_9.Size = New System.Drawing.Size(138, 66)
        Me._fmeAux_9.TabIndex = 247
        Me._fmeAux_9.TabStop = False
        Me._fmeAux_9.Text = "Total em Reserva/Júdice"
        Me.txtValorReserva.AcceptsReturn = True
        Me.txtValorReserva.BackColor = System.Drawing.SystemColors.Control
        Me.txtValorReserva.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorReserva.ForeColor = System.Drawing.Color.Red
        Me.txtValorReserva.Location = New System.Drawing.Point(33, 39)
        Me.txtValorReserva.MaxLength = 0
        Me.txtValorReserva.Name = "txtValorReserva"
        Me.txtValorReserva.ReadOnly = True
        Me.txtValorReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorReserva.Size = New System.Drawing.Size(98, 21)
        Me.txtValorReserva.TabIndex = 251
        Me.txtValorReserva.TabStop = False
        Me.txtValorReserva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtQtdeReserva.AcceptsReturn = True
        Me.txtQtdeReserva.BackColor = System.Drawing.SystemColors.Control
        Me.txtQtdeReserva.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQtdeReserva.ForeColor = System.Drawing.Color.Red
        Me.txtQtdeReserva.Location = New System.Drawing.Point(33, 15)
        Me.txtQtdeReserva.MaxLength = 0
        Me.txtQtdeReserva.Name = "txtQtdeReserva"
        Me.txtQtdeReserva.ReadOnly = True
        Me.txtQtdeReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtdeReserva.Size = New System.Drawing.Size(98, 21)
        Me.txtQtdeReserva.TabIndex = 249
        Me.txtQtdeReserva.TabStop = False
        Me.txtQtdeReserva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAuxi_29.AutoSize = True
        Me._lblAuxi_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_29, CType(29, Short))
        Me._lblAuxi_29.Location = New System.Drawing.Point(4, 39)
        Me._lblAuxi_29.Name = "_lblAuxi_29"
        Me._lblAuxi_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_29.Size = New System.Drawing.Size(35, 13)
        Me._lblAuxi_29.TabIndex = 250
        Me._lblAuxi_29.Text = "Valor:"
        Me._lblAuxi_28.AutoSize = True
        Me._lblAuxi_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_28, CType(28, Short))
        Me._lblAuxi_28.Location = New System.Drawing.Point(4, 15)
        Me._lblAuxi_28.Name = "_lblAuxi_28"
        Me._lblAuxi_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_28.Size = New System.Drawing.Size(35, 13)
        Me._lblAuxi_28.TabIndex = 248
        Me._lblAuxi_28.Text = "Qtde:"
        Me._SSTab2_TabPage1.Controls.Add(Me.mfgPagas)
    End Sub
End Class
