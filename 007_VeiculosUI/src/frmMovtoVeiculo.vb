' Declares part of a Windows Forms form: its controls as Friend WithEvents fields, a grid field,
' two private strings and two Boolean flags for the class's own methods. The Imports here apply to
' this file only, letting its code name members of the three Modulos namespaces without
' qualification.
Imports Modulos.Sistema
Imports Modulos.Controle
Imports Modulos.ExportaExcel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMovtoVeiculo
    Inherits System.Windows.Forms.Form

    'Obrigatória para o Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field lets a Handles clause in this class bind that control's events;
    ''' assigning a new control to the field moves those handlers to it. Friend makes the fields
    ''' reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents btHoraChegada As System.Windows.Forms.Button
    Friend WithEvents txtIndicativo As System.Windows.Forms.TextBox
    Friend WithEvents lvOS As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtDescricaoOS As System.Windows.Forms.TextBox
    Friend WithEvents txtCodigoMovto_OS As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A DateTimePicker's Value always holds a date, so it cannot by itself show that no date was
    ''' entered unless its ShowCheckBox is used.
    ''' </summary>
    Friend WithEvents dtpDataChegada As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btInutilizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblImageStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents il As System.Windows.Forms.ImageList
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkODD As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lvHistorico As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btHoraFimMunck As System.Windows.Forms.Button
    ''' <summary>
    ''' Depending on its TextMaskFormat, a MaskedTextBox's Text can include the mask's literals and
    ''' prompt characters, so code that parses a time from these boxes has to allow for that.
    ''' </summary>
    Friend WithEvents txtMunckFim As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btHoraInicioMunck As System.Windows.Forms.Button
    Friend WithEvents txtMunckInicio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btHoraChegadaLocal As System.Windows.Forms.Button
    Friend WithEvents txtHoraChegadaLocal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpDataChegadaLocal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btHoraSaidaLocal As System.Windows.Forms.Button
    Friend WithEvents txtHoraSaidaLocal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dtpDataSaidaLocal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtSequenciaOS As System.Windows.Forms.TextBox

    ''' <summary>
    ''' This field is declared without WithEvents, so no Handles clause can bind its events. Its
    ''' handlers would have to be attached with AddHandler. It is Nothing until an instance is
    ''' assigned.
    ''' </summary>
    Dim dtgResultado As DataGridView
    ''' <summary>
    ''' These strings are Nothing until assigned; VB's &amp; and = treat Nothing like an empty
    ''' string, but calling a String method on it throws NullReferenceException.
    ''' </summary>
    Private Seccionador As String
    Private Subprotocolos_Seccionador As String
    ''' <summary>
    ''' These Boolean flags start as False for each new instance of the form.
    ''' </summary>
    Private tela_Conclusao As Boolean
    ''' <summary>
    ''' Being Private, this flag can be set only by this class's code, in any of its partial
    ''' declarations.
    ''' </summary>
    Private SalvouLC As Boolean
End Class
