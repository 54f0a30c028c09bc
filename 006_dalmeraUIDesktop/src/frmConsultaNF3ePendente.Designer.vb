<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultaNF3ePendente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultaNF3ePendente))
        Me.btn_Fechar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.fmeReferencia = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.fmeGrupo = New System.Windows.Forms.GroupBox()
        Me.opbGrupoA = New System.Windows.Forms.RadioButton()
        Me.opbGrupoB = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.frameDados1 = New System.Windows.Forms.Panel()
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.txtZLC = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMensagem = New System.Windows.Forms.RichTextBox()
        Me.txtNF = New System.Windows.Forms.TextBox()
        Me.labelNF = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.lvwNF3ePendente = New System.Windows.Forms.ListView()
        Me.colId = New System.Windows.Forms.ColumnHeader()
        Me.colZLC = New System.Windows.Forms.ColumnHeader()
        Me.colNumNF = New System.Windows.Forms.ColumnHeader()
        Me.colNome = New System.Windows.Forms.ColumnHeader()
        Me.colValorTotal = New System.Windows.Forms.ColumnHeader()
        Me.colDtEmissao = New System.Windows.Forms.ColumnHeader()
        Me.colMsgRetorno = New System.Windows.Forms.ColumnHeader()
        Me.colMsgRetornoSefaz = New System.Windows.Forms.ColumnHeader()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.btnConsultar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.fmeReferencia.SuspendLayout()
        Me.fmeGrupo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.frameDados1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Fechar
        '
        Me.btn_Fechar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Fechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Fechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Fechar.Image = CType(resources.GetObject("btn_Fechar.Image"), System.Drawing.Image)
        Me.btn_Fechar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Fechar.Location = New System.Drawing.Point(449, 15)
        Me.btn_Fechar.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Fechar.Name = "btn_Fechar"
        Me.btn_Fechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Fechar.Size = New System.Drawing.Size(100, 59)
        Me.btn_Fechar.TabIndex = 8
        Me.btn_Fechar.Text = "&Fechar"
        Me.btn_Fechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Fechar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fmeReferencia)
        Me.GroupBox1.Controls.Add(Me.fmeGrupo)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 2)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(323, 124)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'fmeReferencia
        '
        Me.fmeReferencia.BackColor = System.Drawing.SystemColors.Control
        Me.fmeReferencia.Controls.Add(Me.dtpMesAno)
        Me.fmeReferencia.Controls.Add(Me.lblMesAno)
        Me.fmeReferencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeReferencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeReferencia.Location = New System.Drawing.Point(119, 12)
        Me.fmeReferencia.Margin = New System.Windows.Forms.Padding(4)
        Me.fmeReferencia.Name = "fmeReferencia"
        Me.fmeReferencia.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeReferencia.Size = New System.Drawing.Size(197, 98)
        Me.fmeReferencia.TabIndex = 2
        Me.fmeReferencia.TabStop = False
        Me.fmeReferencia.Text = "Referência"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(87, 39)
        Me.dtpMesAno.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(100, 24)
        Me.dtpMesAno.TabIndex = 0
        '
        'lblMesAno
        '
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(9, 44)
        Me.lblMesAno.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(72, 16)
        Me.lblMesAno.TabIndex = 4
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'fmeGrupo
        '
        Me.fmeGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.fmeGrupo.Controls.Add(Me.opbGrupoA)
        Me.fmeGrupo.Controls.Add(Me.opbGrupoB)
        Me.fmeGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeGrupo.Location = New System.Drawing.Point(8, 12)
        Me.fmeGrupo.Margin = New System.Windows.Forms.Padding(4)
        Me.fmeGrupo.Name = "fmeGrupo"
        Me.fmeGrupo.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeGrupo.Size = New System.Drawing.Size(101, 98)
        Me.fmeGrupo.TabIndex = 1
        Me.fmeGrupo.TabStop = False
        Me.fmeGrupo.Text = "Grupo"
        '
        'opbGrupoA
        '
        Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoA.Location = New System.Drawing.Point(9, 25)
        Me.opbGrupoA.Margin = New System.Windows.Forms.Padding(4)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(85, 26)
        Me.opbGrupoA.TabIndex = 0
        Me.opbGrupoA.Text = "Grupo A"
        Me.opbGrupoA.UseVisualStyleBackColor = False
        '
        'opbGrupoB
        '
        Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoB.Checked = True
        Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoB.Location = New System.Drawing.Point(8, 63)
        Me.opbGrupoB.Margin = New System.Windows.Forms.Padding(4)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(87, 27)
        Me.opbGrupoB.TabIndex = 1
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.frameDados1)
        Me.GroupBox2.Controls.Add(Me.lvwNF3ePendente)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 134)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(1292, 471)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'frameDados1
        '
        Me.frameDados1.BackColor = System.Drawing.Color.Black
        Me.frameDados1.Controls.Add(Me.Frame1)
        Me.frameDados1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameDados1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameDados1.Location = New System.Drawing.Point(80, 129)
        Me.frameDados1.Margin = New System.Windows.Forms.Padding(4)
        Me.frameDados1.Name = "frameDados1"
        Me.frameDados1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameDados1.Size = New System.Drawing.Size(1140, 242)
        Me.frameDados1.TabIndex = 64
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtZLC)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.txtMensagem)
        Me.Frame1.Controls.Add(Me.txtNF)
        Me.Frame1.Controls.Add(Me.labelNF)
        Me.Frame1.Controls.Add(Me.cmdFechar)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(4, 4)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(1133, 235)
        Me.Frame1.TabIndex = 6
        '
        'txtZLC
        '
        Me.txtZLC.AcceptsReturn = True
        Me.txtZLC.BackColor = System.Drawing.Color.White
        Me.txtZLC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZLC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZLC.Location = New System.Drawing.Point(61, 12)
        Me.txtZLC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtZLC.MaxLength = 0
        Me.txtZLC.Name = "txtZLC"
        Me.txtZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZLC.Size = New System.Drawing.Size(128, 22)
        Me.txtZLC.TabIndex = 69
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(19, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(38, 17)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "ZLC:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(15, 53)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(136, 17)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Mensagem Retorno:"
        '
        'txtMensagem
        '
        Me.txtMensagem.Location = New System.Drawing.Point(17, 73)
        Me.txtMensagem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMensagem.Name = "txtMensagem"
        Me.txtMensagem.Size = New System.Drawing.Size(1096, 112)
        Me.txtMensagem.TabIndex = 67
        Me.txtMensagem.Text = ""
        '
        'txtNF
        '
        Me.txtNF.AcceptsReturn = True
        Me.txtNF.BackColor = System.Drawing.Color.White
        Me.txtNF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNF.Location = New System.Drawing.Point(361, 12)
        Me.txtNF.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNF.MaxLength = 0
        Me.txtNF.Name = "txtNF"
        Me.txtNF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNF.Size = New System.Drawing.Size(128, 22)
        Me.txtNF.TabIndex = 8
        '
        'labelNF
        '
        Me.labelNF.AutoSize = True
        Me.labelNF.BackColor = System.Drawing.SystemColors.Control
        Me.labelNF.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNF.Location = New System.Drawing.Point(221, 16)
        Me.labelNF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelNF.Name = "labelNF"
        Me.labelNF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelNF.Size = New System.Drawing.Size(136, 17)
        Me.labelNF.TabIndex = 12
        Me.labelNF.Text = "Número Nota Fiscal:"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(1017, 193)
        Me.cmdFechar.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(97, 31)
        Me.cmdFechar.TabIndex = 22
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'lvwNF3ePendente
        '
        Me.lvwNF3ePendente.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colZLC, Me.colNumNF, Me.colNome, Me.colValorTotal, Me.colDtEmissao, Me.colMsgRetorno, Me.colMsgRetornoSefaz})
        Me.lvwNF3ePendente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwNF3ePendente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwNF3ePendente.FullRowSelect = True
        Me.lvwNF3ePendente.HideSelection = False
        Me.lvwNF3ePendente.Location = New System.Drawing.Point(4, 19)
        Me.lvwNF3ePendente.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwNF3ePendente.MultiSelect = False
        Me.lvwNF3ePendente.Name = "lvwNF3ePendente"
        Me.lvwNF3ePendente.Size = New System.Drawing.Size(1284, 448)
        Me.lvwNF3ePendente.TabIndex = 1
        Me.lvwNF3ePendente.UseCompatibleStateImageBehavior = False
        Me.lvwNF3ePendente.View = System.Windows.Forms.View.Details
        '
        'colId
        '
        Me.colId.DisplayIndex = 5
        Me.colId.Text = "Id"
        Me.colId.Width = 0
        '
        'colZLC
        '
        Me.colZLC.DisplayIndex = 0
        Me.colZLC.Text = "ZLC"
        Me.colZLC.Width = 80
        '
        'colNumNF
        '
        Me.colNumNF.DisplayIndex = 1
        Me.colNumNF.Text = "Num. NF"
        '
        'colNome
        '
        Me.colNome.DisplayIndex = 2
        Me.colNome.Text = "Nome"
        Me.colNome.Width = 350
        '
        'colValorTotal
        '
        Me.colValorTotal.DisplayIndex = 3
        Me.colValorTotal.Text = "Valor Total"
        Me.colValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colValorTotal.Width = 90
        '
        'colDtEmissao
        '
        Me.colDtEmissao.DisplayIndex = 4
        Me.colDtEmissao.Text = "Dt. Emissão"
        Me.colDtEmissao.Width = 100
        '
        'colMsgRetorno
        '
        Me.colMsgRetorno.Text = "Mensagem Retorno"
        Me.colMsgRetorno.Width = 300
        '
        'colMsgRetornoSefaz
        '
        Me.colMsgRetornoSefaz.Width = 0
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(11, 609)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(1293, 19)
        Me.lblInfo.TabIndex = 59
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(11, 635)
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(1228, 21)
        Me.ProgressBar.TabIndex = 60
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(1245, 635)
        Me.lblPerc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(58, 19)
        Me.lblPerc.TabIndex = 61
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnConsultar
        '
        Me.btnConsultar.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.search
        Me.btnConsultar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConsultar.Location = New System.Drawing.Point(341, 15)
        Me.btnConsultar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(100, 59)
        Me.btnConsultar.TabIndex = 5
        Me.btnConsultar.Text = "Consultar"
        Me.btnConsultar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConsultar.UseVisualStyleBackColor = True
        '
        'frmConsultaNF3ePendente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1312, 666)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnConsultar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_Fechar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConsultaNF3ePendente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultar NF3e Pendente"
        Me.GroupBox1.ResumeLayout(False)
        Me.fmeReferencia.ResumeLayout(False)
        Me.fmeGrupo.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.frameDados1.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents btn_Fechar As Button
    Friend WithEvents GroupBox1 As GroupBox
    Public WithEvents fmeGrupo As GroupBox
    Public WithEvents opbGrupoA As RadioButton
    Public WithEvents opbGrupoB As RadioButton
    Public WithEvents fmeReferencia As GroupBox
    Public WithEvents dtpMesAno As DateTimePicker
    Public WithEvents lblMesAno As Label
    Friend WithEvents GroupBox2 As GroupBox
    Public WithEvents lblInfo As Label
    Public WithEvents ProgressBar As ProgressBar
    Public WithEvents lblPerc As Label
    Friend WithEvents btnConsultar As Button
    Friend WithEvents lvwNF3ePendente As ListView
    Friend WithEvents colId As ColumnHeader
    Friend WithEvents colZLC As ColumnHeader
    Friend WithEvents colNumNF As ColumnHeader
    Friend WithEvents colNome As ColumnHeader
    Friend WithEvents colValorTotal As ColumnHeader
    Friend WithEvents colDtEmissao As ColumnHeader
    Friend WithEvents colMsgRetorno As ColumnHeader
    Public WithEvents frameDados1 As Panel
    Public WithEvents Frame1 As Panel
    Public WithEvents Label3 As Label
    Friend WithEvents txtMensagem As RichTextBox
    Public WithEvents txtNF As TextBox
    Public WithEvents labelNF As Label
    Public WithEvents cmdFechar As Button
    Friend WithEvents colMsgRetornoSefaz As ColumnHeader
    Public WithEvents txtZLC As TextBox
    Public WithEvents Label1 As Label
End Class
