' Designer-managed part of a Windows Forms form that declares its controls and a few private
' working fields, and releases its component container on disposal. Dispose frees the container
' first and then always hands off to the base form. The controls are WithEvents fields, so
' handlers declared with Handles follow whichever control instance is assigned to each field.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMovtoVeiculo_old
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed objects are
            ' left alone; components stays Nothing if no component needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a different control to a WithEvents field detaches its Handles handlers from the
    ''' old instance and attaches them to the new one.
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
    ''' Depending on TextMaskFormat, the Text of a MaskedTextBox may include literal and prompt
    ''' characters, so read values are not plain digits.
    ''' </summary>
    Friend WithEvents txtMunckFim As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btHoraInicioMunck As System.Windows.Forms.Button
    Friend WithEvents txtMunckInicio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label

#Region "Declaracao de Variaveis"
    ''' <summary>
    ''' Class-level Dim makes these fields Private; the Strings start as Nothing until assigned.
    ''' </summary>
    Dim mes_ano As String
    Dim str_mes_ano As String
    ''' <summary>
    ''' Until assigned, these Date fields hold Date.MinValue, which is 1/1/0001.
    ''' </summary>
    Dim dt_incio As Date
    Dim dt_fim As Date
    Dim protocolo As String
    Dim sub_protocolo As String

    ''' <summary>
    ''' Starts at 0 until a value is assigned.
    ''' </summary>
    Dim id_movto_veiculo As Integer

#End Region

End Class
