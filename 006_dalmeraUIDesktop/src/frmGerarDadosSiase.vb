' A fixed-size dialog for generating SIASE data: the user picks a date in dtpMesAno, may tick "Sem
' Cabeçalho", and chooses an output folder. cmdArquivo opens fbdSiase, copies the chosen path into
' the read-only txtArquivo, then calls NomeArquivo. cmdExporta calls Processa only once txtArquivo
' holds a path, so the folder must be picked before exporting. ProgressBar, lblPerc and lblInfo
' form a strip along the bottom edge.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGerarDadosSiase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkCabecalho As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Uses the Short format, so it holds and shows a full date, day included, not only month and
    ''' year.
    ''' </summary>
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdExporta As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' VB6-style control arrays; InitializeComponent gives _fmeAux_2 and _lblAux_2 index 2 in them,
    ''' and adds no other control to either.
    ''' </summary>
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    ''' <summary>
    ''' Folder picker opened by cmdArquivo; its SelectedPath is what fills txtArquivo.
    ''' </summary>
    Friend WithEvents fbdSiase As System.Windows.Forms.FolderBrowserDialog

    Private istrExtensaoArq, istrNmArq, istrPath As String
    ''' <summary>
    ''' Field initializers create these entity and repository objects when the form is constructed,
    ''' before InitializeComponent runs in New.
    ''' </summary>
    Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    Private dt As DataTable
    Private dt1 As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    Private dt4 As DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Release the designer components only on an explicit Dispose, not from the finalizer.
        If Disposing Then
            ' ToolTip1, fmeAux and lblAux were created on components, so disposing it releases
            ' them; the controls in Controls are released by MyBase.Dispose.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGerarDadosSiase))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCabecalho = New System.Windows.Forms.CheckBox()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdExporta = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdSiase = New System.Windows.Forms.FolderBrowserDialog()
        Me._fmeAux_2.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkCabecalho
        '
        Me.chkCabecalho.BackColor = System.Drawing.SystemColors.Control
        Me.chkCabecalho.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCabecalho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCabecalho.Location = New System.Drawing.Point(209, 48)
        Me.chkCabecalho.Name = "chkCabecalho"
        Me.chkCabecalho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCabecalho.Size = New System.Drawing.Size(102, 15)
        Me.chkCabecalho.TabIndex = 10
        Me.chkCabecalho.Text = "Sem Cabeçalho"
        Me.chkCabecalho.UseVisualStyleBackColor = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.dtpMesAno)
        Me._fmeAux_2.Controls.Add(Me._lblAux_2)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(212, -1)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(149, 43)
        Me._fmeAux_2.TabIndex = 2
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Período"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMesAno.Location = New System.Drawing.Point(62, 17)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(80, 21)
        Me.dtpMesAno.TabIndex = 4
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(8, 20)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_2.TabIndex = 3
        Me._lblAux_2.Text = "Mês/Ano:"
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(29, 66)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(332, 21)
        Me.txtArquivo.TabIndex = 6
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(0, 64)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 5
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(75, 4)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
        Me.cmdExporta.Location = New System.Drawing.Point(2, 4)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
        Me.cmdExporta.TabIndex = 0
        Me.cmdExporta.Text = "&Exportar"
        Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(0, 123)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(319, 17)
        Me.ProgressBar.TabIndex = 8
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(318, 123)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 9
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(0, 107)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(361, 17)
        Me.lblInfo.TabIndex = 7
        '
        'frmGerarDadosSiase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(366, 143)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkCabecalho)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGerarDadosSiase"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gerar Dados SIASE"
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click

        Try

            ' The dialog result is not checked: after Cancel, SelectedPath keeps its prior value,
            ' so the text box keeps the last folder, or stays empty on first use, and NomeArquivo
            ' still runs.
            fbdSiase.ShowDialog()
            txtArquivo.Text = fbdSiase.SelectedPath

        Catch excpt As Exception
            ' Inside a Catch, VB fills Err from the caught exception, so Err.Description holds its
            ' message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPasta_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leave here so the file name is never built when showing the folder dialog failed.
            Exit Sub
        End Try

        Try
            ' This runs only after the folder dialog step succeeded. Its own Try reports its
            ' errors apart from the dialog's.
            NomeArquivo()

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        ' txtArquivo is read-only, so only the folder dialog fills it. An empty value means no
        ' folder has been picked yet, and the export must not start.
        If txtArquivo.Text = "" Then
            MessageBox.Show("É necessário selecionar uma pasta antes de iniciar o processamento/exportação do arquivo!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Call Processa()
        End If


    End Sub


    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        ' ControlBox is off, so the title bar has no close button and this button is the form's
        ' own way out.
        Me.Close()
    End Sub
End Class
