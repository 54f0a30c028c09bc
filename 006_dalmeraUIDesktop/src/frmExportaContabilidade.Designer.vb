#Region "Imports"
Imports dalmera.ENTIDADE
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExportaContabilidade
	Inherits System.Windows.Forms.Form

    Private DataAtiva As Date

    ' ENTIDADE E REPOSITÓRIO PARA ATUALIZAÇÃO DA BASE DE DADOS
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    ' ENTIDADE E REPOSITÓRIO PARA EXECUTAR COMANDOS DE ATUALIZAÇÃO NO BANCO DE DADOS
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    Private dt As DataTable
    Private dt_1 As DataTable
    Private dt_2 As DataTable
    Private dt_3 As DataTable
    Private dtinterno As DataTable          ' tabela para uso interno

    Private iblnTar_AL As Boolean
    Private iblnTar_AV As Boolean
    Private iblnTar_AA As Boolean
    Private iblnTar_A4 As Boolean
    Private iblnTar_AS As Boolean
    Private iblnTar_AX As Boolean
    Private iblnTar_B As Boolean

    Private istrSocios As String

    Private istrTabTemp As String
    Private istrTabTempItens As String
    Private istrTabNf As String

    Private iblnTotalizado As Boolean

    Private iblnAnual As Boolean

    Private llngNconsFimAno As Integer

    Private istrGrupoG As String

    Private lstrTotGeral As String

    Public Sub New()
        InitializeComponent()
    End Sub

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

	'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        GroupBox1 = New GroupBox()
        Label1 = New Label()
        dt1 = New DateTimePicker()
        ltNaoExportado = New ListView()
        ColumnHeader1 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader2 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader3 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader4 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader5 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader6 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader7 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader8 = CType(New ColumnHeader(), ColumnHeader)
        GroupBox5 = New GroupBox()
        txtTotalDebito = New TextBox()
        listTotaisPorConta = New ListView()
        colConta = CType(New ColumnHeader(), ColumnHeader)
        colDescricao = CType(New ColumnHeader(), ColumnHeader)
        colValorConta = CType(New ColumnHeader(), ColumnHeader)
        colDebCred = CType(New ColumnHeader(), ColumnHeader)
        Label4 = New Label()
        txtTotalCredito = New TextBox()
        Label5 = New Label()
        GroupBox2 = New GroupBox()
        cmdFechar = New Button()
        cmdProcessar = New Button()
        cmdListar = New Button()
        ProgressBar = New System.Windows.Forms.ProgressBar()
        lblPerc = New Label()
        lblInfo = New Label()
        GroupBox1.SuspendLayout()
        GroupBox5.SuspendLayout()
        GroupBox2.SuspendLayout()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(dt1)
        GroupBox1.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GroupBox1.Location = New Point(12, 80)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New Padding(15, 3, 15, 7)
        GroupBox1.Size = New Size(164, 55)
        GroupBox1.TabIndex = 1
        GroupBox1.TabStop = False
        GroupBox1.Text = "Período"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(18, 25)
        Label1.Name = "Label1"
        Label1.Size = New Size(24, 15)
        Label1.TabIndex = 0
        Label1.Text = "De:"
        ' 
        ' dt1
        ' 
        dt1.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        dt1.Format = DateTimePickerFormat.[Short]
        dt1.Location = New Point(48, 22)
        dt1.Name = "dt1"
        dt1.Size = New Size(95, 23)
        dt1.TabIndex = 1
        ' 
        ' ltNaoExportado
        ' 
        ltNaoExportado.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        ltNaoExportado.Columns.AddRange(New ColumnHeader() {ColumnHeader1, ColumnHeader2, ColumnHeader3, ColumnHeader4, ColumnHeader5, ColumnHeader6, ColumnHeader7, ColumnHeader8})
        ltNaoExportado.FullRowSelect = True
        ltNaoExportado.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ltNaoExportado.HideSelection = False
        ltNaoExportado.Location = New Point(12, 141)
        ltNaoExportado.MultiSelect = False
        ltNaoExportado.Name = "ltNaoExportado"
        ltNaoExportado.Size = New Size(810, 150)
        ltNaoExportado.TabIndex = 4
        ltNaoExportado.UseCompatibleStateImageBehavior = False
        ltNaoExportado.View = View.Details
        ' 
        ' ColumnHeader1
        ' 
        ColumnHeader1.Text = "Documento"
        ColumnHeader1.Width = 0
        ' 
        ' ColumnHeader2
        ' 
        ColumnHeader2.Text = "Tipo"
        ColumnHeader2.Width = 0
        ' 
        ' ColumnHeader3
        ' 
        ColumnHeader3.Text = "Data"
        ColumnHeader3.Width = 55
        ' 
        ' ColumnHeader4
        ' 
        ColumnHeader4.Text = "Descrição"
        ColumnHeader4.Width = 300
        ' 
        ' ColumnHeader5
        ' 
        ColumnHeader5.Text = "Valor (R$)"
        ColumnHeader5.TextAlign = HorizontalAlignment.Right
        ColumnHeader5.Width = 105
        ' 
        ' ColumnHeader6
        ' 
        ColumnHeader6.Text = "Conta"
        ColumnHeader6.Width = 155
        ' 
        ' ColumnHeader7
        ' 
        ColumnHeader7.Text = "D/C"
        ColumnHeader7.TextAlign = HorizontalAlignment.Center
        ColumnHeader7.Width = 55
        ' 
        ' ColumnHeader8
        ' 
        ColumnHeader8.Text = "Situação"
        ColumnHeader8.Width = 130
        ' 
        ' GroupBox5
        ' 
        GroupBox5.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        GroupBox5.Controls.Add(txtTotalDebito)
        GroupBox5.Controls.Add(listTotaisPorConta)
        GroupBox5.Controls.Add(Label4)
        GroupBox5.Controls.Add(txtTotalCredito)
        GroupBox5.Controls.Add(Label5)
        GroupBox5.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GroupBox5.Location = New Point(12, 331)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Padding = New Padding(15, 3, 15, 7)
        GroupBox5.Size = New Size(810, 188)
        GroupBox5.TabIndex = 6
        GroupBox5.TabStop = False
        GroupBox5.Text = "Totais por Conta"
        ' 
        ' txtTotalDebito
        ' 
        txtTotalDebito.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        txtTotalDebito.BackColor = SystemColors.Window
        txtTotalDebito.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        txtTotalDebito.ForeColor = Color.Red
        txtTotalDebito.Location = New Point(497, 155)
        txtTotalDebito.Name = "txtTotalDebito"
        txtTotalDebito.ReadOnly = True
        txtTotalDebito.Size = New Size(100, 23)
        txtTotalDebito.TabIndex = 2
        txtTotalDebito.TextAlign = HorizontalAlignment.Right
        ' 
        ' listTotaisPorConta
        ' 
        listTotaisPorConta.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        listTotaisPorConta.Columns.AddRange(New ColumnHeader() {colConta, colDescricao, colValorConta, colDebCred})
        listTotaisPorConta.Font = New Font("Courier New", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        listTotaisPorConta.FullRowSelect = True
        listTotaisPorConta.HeaderStyle = ColumnHeaderStyle.Nonclickable
        listTotaisPorConta.HideSelection = False
        listTotaisPorConta.Location = New Point(18, 22)
        listTotaisPorConta.MultiSelect = False
        listTotaisPorConta.Name = "listTotaisPorConta"
        listTotaisPorConta.Size = New Size(780, 124)
        listTotaisPorConta.TabIndex = 0
        listTotaisPorConta.UseCompatibleStateImageBehavior = False
        listTotaisPorConta.View = View.Details
        ' 
        ' colConta
        ' 
        colConta.Text = "Conta"
        colConta.Width = 160
        ' 
        ' colDescricao
        ' 
        colDescricao.Text = "Descrição"
        colDescricao.Width = 428
        ' 
        ' colValorConta
        ' 
        colValorConta.Text = "Valor (R$)"
        colValorConta.TextAlign = HorizontalAlignment.Right
        colValorConta.Width = 115
        ' 
        ' colDebCred
        ' 
        colDebCred.Text = "D/C"
        colDebCred.TextAlign = HorizontalAlignment.Center
        colDebCred.Width = 40
        ' 
        ' Label4
        ' 
        Label4.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Label4.AutoSize = True
        Label4.Location = New Point(417, 158)
        Label4.Name = "Label4"
        Label4.Size = New Size(74, 15)
        Label4.TabIndex = 1
        Label4.Text = "Débito (R$):"
        ' 
        ' txtTotalCredito
        ' 
        txtTotalCredito.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        txtTotalCredito.BackColor = SystemColors.Window
        txtTotalCredito.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        txtTotalCredito.ForeColor = Color.Blue
        txtTotalCredito.Location = New Point(692, 155)
        txtTotalCredito.Name = "txtTotalCredito"
        txtTotalCredito.ReadOnly = True
        txtTotalCredito.Size = New Size(100, 23)
        txtTotalCredito.TabIndex = 4
        txtTotalCredito.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label5
        ' 
        Label5.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Label5.AutoSize = True
        Label5.Location = New Point(613, 158)
        Label5.Name = "Label5"
        Label5.Size = New Size(77, 15)
        Label5.TabIndex = 3
        Label5.Text = "Crédito (R$):"
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(cmdFechar)
        GroupBox2.Controls.Add(cmdProcessar)
        GroupBox2.Controls.Add(cmdListar)
        GroupBox2.Location = New Point(12, 5)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(810, 75)
        GroupBox2.TabIndex = 7
        GroupBox2.TabStop = False
        ' 
        ' cmdFechar
        ' 
        cmdFechar.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        cmdFechar.Image = My.Resources.Resources.back_red
        cmdFechar.ImageAlign = ContentAlignment.TopCenter
        cmdFechar.Location = New Point(200, 10)
        cmdFechar.Name = "cmdFechar"
        cmdFechar.Size = New Size(69, 56)
        cmdFechar.TabIndex = 2
        cmdFechar.Text = "Fechar"
        cmdFechar.TextAlign = ContentAlignment.BottomCenter
        cmdFechar.UseVisualStyleBackColor = True
        ' 
        ' cmdProcessar
        ' 
        cmdProcessar.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        cmdProcessar.Image = My.Resources.Resources.folder_process
        cmdProcessar.ImageAlign = ContentAlignment.TopCenter
        cmdProcessar.Location = New Point(110, 10)
        cmdProcessar.Name = "cmdProcessar"
        cmdProcessar.Size = New Size(71, 56)
        cmdProcessar.TabIndex = 1
        cmdProcessar.Text = "Processar"
        cmdProcessar.TextAlign = ContentAlignment.BottomCenter
        cmdProcessar.UseVisualStyleBackColor = True
        ' 
        ' cmdListar
        ' 
        cmdListar.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        cmdListar.Image = My.Resources.Resources.folder_accept
        cmdListar.ImageAlign = ContentAlignment.TopCenter
        cmdListar.Location = New Point(18, 10)
        cmdListar.Name = "cmdListar"
        cmdListar.Size = New Size(69, 56)
        cmdListar.TabIndex = 0
        cmdListar.Text = "Listar"
        cmdListar.TextAlign = ContentAlignment.BottomCenter
        cmdListar.UseVisualStyleBackColor = True
        ' 
        ' ProgressBar
        ' 
        ProgressBar.Location = New Point(12, 310)
        ProgressBar.Name = "ProgressBar"
        ProgressBar.Size = New Size(749, 17)
        ProgressBar.TabIndex = 19
        ' 
        ' lblPerc
        ' 
        lblPerc.BackColor = Color.Transparent
        lblPerc.BorderStyle = BorderStyle.FixedSingle
        lblPerc.Cursor = Cursors.Default
        lblPerc.Font = New Font("Tahoma", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblPerc.ForeColor = SystemColors.WindowText
        lblPerc.Location = New Point(755, 310)
        lblPerc.Name = "lblPerc"
        lblPerc.RightToLeft = RightToLeft.No
        lblPerc.Size = New Size(64, 17)
        lblPerc.TabIndex = 20
        lblPerc.TextAlign = ContentAlignment.TopRight
        ' 
        ' lblInfo
        ' 
        lblInfo.BackColor = SystemColors.Control
        lblInfo.BorderStyle = BorderStyle.FixedSingle
        lblInfo.Cursor = Cursors.Default
        lblInfo.ForeColor = SystemColors.WindowText
        lblInfo.Location = New Point(12, 294)
        lblInfo.Name = "lblInfo"
        lblInfo.RightToLeft = RightToLeft.No
        lblInfo.Size = New Size(809, 17)
        lblInfo.TabIndex = 18
        ' 
        ' frmExportaContabilidade
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(829, 531)
        Controls.Add(ProgressBar)
        Controls.Add(lblPerc)
        Controls.Add(lblInfo)
        Controls.Add(GroupBox2)
        Controls.Add(GroupBox5)
        Controls.Add(ltNaoExportado)
        Controls.Add(GroupBox1)
        Name = "frmExportaContabilidade"
        StartPosition = FormStartPosition.CenterScreen
        Text = "frmExportaContabilidade"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        GroupBox2.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dt1 As System.Windows.Forms.DateTimePicker

    Friend WithEvents ltNaoExportado As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents txtTotalDebito As TextBox
    Friend WithEvents listTotaisPorConta As ListView
    Friend WithEvents colConta As ColumnHeader
    Friend WithEvents colDescricao As ColumnHeader
    Friend WithEvents colValorConta As ColumnHeader
    Friend WithEvents colDebCred As ColumnHeader
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTotalCredito As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cmdListar As Button
    Friend WithEvents cmdFechar As Button
    Friend WithEvents cmdProcessar As Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As Label
    Public WithEvents lblInfo As Label
End Class
