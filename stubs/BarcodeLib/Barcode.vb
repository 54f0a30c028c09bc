' Stand-in for BarcodeLib's Barcode (the library is not to be had here): Encode draws the Interleaved
' 2 of 5 bars of the data into a Bitmap of the size asked, the bars filling its height.
Public Enum TYPE
    Interleaved2of5
    I25
End Enum

Public Class Barcode
    Implements IDisposable

    ''' <summary>
    ''' The five widths of each digit, "w" wide and "n" narrow; two of the five are wide.
    ''' </summary>
    Private Shared ReadOnly Padroes As String() = {"nnwwn", "wnnnw", "nwnnw", "wwnnn", "nnwnw", "wnwnn", "nwwnn", "nnnww", "wnnwn", "nwnwn"}
    Private Const Largo As Integer = 3

    Public Function Encode(tipo As TYPE, dados As String, largura As Integer, altura As Integer) As Image
        Return Encode(tipo, dados, Color.Black, Color.White, largura, altura)
    End Function

    ''' <summary>
    ''' The data must be digits, an even number of them (the digits go in pairs, the first in the
    ''' bars and the second in the spaces between them). Start: narrow bar and space twice; stop:
    ''' wide bar, narrow space, narrow bar.
    ''' </summary>
    Public Function Encode(tipo As TYPE, dados As String, corBarras As Color, corFundo As Color, largura As Integer, altura As Integer) As Image
        If String.IsNullOrEmpty(dados) OrElse Not dados.All(Function(c) c >= "0"c AndAlso c <= "9"c) Then
            Throw New ArgumentException("Interleaved 2 of 5: os dados devem ser só dígitos.")
        End If
        If dados.Length Mod 2 <> 0 Then
            Throw New ArgumentException("Interleaved 2 of 5: o número de dígitos deve ser par.")
        End If

        ' Widths of bar, space, bar, space … in narrow units.
        Dim larguras As New List(Of Integer) From {1, 1, 1, 1}
        For i As Integer = 0 To dados.Length - 1 Step 2
            Dim barras = Padroes(AscW(dados(i)) - AscW("0"c))
            Dim espacos = Padroes(AscW(dados(i + 1)) - AscW("0"c))
            For k As Integer = 0 To 4
                larguras.Add(If(barras(k) = "w"c, Largo, 1))
                larguras.Add(If(espacos(k) = "w"c, Largo, 1))
            Next
        Next
        larguras.AddRange({Largo, 1, 1})

        ' Whole pixels per unit where the width allows, centred; else the units are scaled to fit.
        Dim total As Integer = larguras.Sum()
        Dim escala As Double = largura / total
        If escala >= 1 Then escala = Math.Floor(escala)
        Dim inicio As Double = (largura - total * escala) / 2

        Dim imagem As New Bitmap(largura, altura)
        Using g As Graphics = Graphics.FromImage(imagem)
            g.Clear(corFundo)
            Using pincel As New SolidBrush(corBarras)
                Dim unidade As Integer = 0
                For i As Integer = 0 To larguras.Count - 1
                    If i Mod 2 = 0 Then
                        Dim x1 = CInt(Math.Round(inicio + unidade * escala))
                        Dim x2 = CInt(Math.Round(inicio + (unidade + larguras(i)) * escala))
                        g.FillRectangle(pincel, x1, 0, Math.Max(x2 - x1, 1), altura)
                    End If
                    unidade += larguras(i)
                Next
            End Using
        End Using
        Return imagem
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
