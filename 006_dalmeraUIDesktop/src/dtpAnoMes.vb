''' <summary>
''' A month picker: MaskedTextBox1 holds the month as "MM/yyyy" (Text), NumericUpDown1 beside it steps it a
''' month up or down. An empty box reads as "".
''' </summary>
Public Class dtpAnoMes
    Inherits System.Windows.Forms.UserControl

    Public WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Public WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Private valorAnterior As Decimal

    Public Sub New()
        MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox With {.Name = "MaskedTextBox1", .Mask = "00/0000",
            .Dock = DockStyle.Fill, .TextMaskFormat = MaskFormat.IncludeLiterals, .PromptChar = " "c}
        NumericUpDown1 = New System.Windows.Forms.NumericUpDown With {.Name = "NumericUpDown1", .Dock = DockStyle.Right,
            .Width = 17, .Minimum = -100000, .Maximum = 100000}
        Controls.Add(MaskedTextBox1)
        Controls.Add(NumericUpDown1)
        Size = New Size(72, 20)
        MaskedTextBox1.Text = Date.Today.ToString("MM/yyyy")
    End Sub

    <System.ComponentModel.Browsable(True)>
    Public Overrides Property Text As String
        Get
            If MaskedTextBox1 Is Nothing Then Return "" ' asked by the base constructor, before the box exists
            If MaskedTextBox1.Text.Replace("/", "").Trim() = "" Then Return ""
            Return MaskedTextBox1.Text
        End Get
        Set(value As String)
            MaskedTextBox1.Text = If(value, "")
            MyBase.Text = MaskedTextBox1.Text
        End Set
    End Property

    Private Sub MaskedTextBox1_TextChanged(sender As Object, e As EventArgs) Handles MaskedTextBox1.TextChanged
        OnTextChanged(e)
    End Sub

    ' The spinner's value only counts steps: each step moves the month shown by one.
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Dim mes As Date
        If Date.TryParseExact(MaskedTextBox1.Text, "MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, mes) Then
            MaskedTextBox1.Text = mes.AddMonths(CInt(NumericUpDown1.Value - valorAnterior)).ToString("MM/yyyy")
        End If
        valorAnterior = NumericUpDown1.Value
    End Sub

End Class
