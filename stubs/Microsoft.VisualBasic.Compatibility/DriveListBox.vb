' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.DriveListBox (Windows-only library): a combo of the
' machine's drives. Drive reads the selected one; setting it to a drive or a path selects that path's drive
' (on Linux, where Mono drops drive letters, a "c:" path is the root "/").
Imports System.IO

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            For Each unidade In Environment.GetLogicalDrives()
                Items.Add(If(Path.DirectorySeparatorChar = "\"c, unidade.TrimEnd("\"c).ToLowerInvariant(), unidade))
            Next
            SelectedIndex = IndiceDa(Directory.GetCurrentDirectory())
        End Sub

        Public Property Drive As String
            Get
                If SelectedIndex < 0 Then Return ""
                Return CStr(SelectedItem)
            End Get
            Set(ByVal value As String)
                Dim indice = IndiceDa(value)
                If indice < 0 Then Throw New IOException("Device unavailable: " & value)
                SelectedIndex = indice
            End Set
        End Property

        ' The drive (the longest one) that a path starts with, or -1.
        Private Function IndiceDa(ByVal caminho As String) As Integer
            Dim alvo = caminho.Replace("\"c, Path.DirectorySeparatorChar)
            If Path.DirectorySeparatorChar = "/"c AndAlso alvo.Length >= 2 AndAlso alvo(1) = ":"c Then alvo = "/" & alvo.Substring(2).TrimStart("/"c)
            Dim melhor = -1
            For i = 0 To Items.Count - 1
                Dim unidade = CStr(Items(i))
                If alvo.StartsWith(unidade, StringComparison.OrdinalIgnoreCase) AndAlso
                   (melhor < 0 OrElse unidade.Length > CStr(Items(melhor)).Length) Then melhor = i
            Next
            Return melhor
        End Function

    End Class

End Namespace
