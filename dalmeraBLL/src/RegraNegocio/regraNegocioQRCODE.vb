Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports ZXing
Imports ZXing.QrCode
Imports ZXing.QrCode.Internal

Namespace RegraNegocio
    ''' <summary>
    ''' The PIX QR code images of the invoices (PNG bytes), drawn with ZXing.Net, with the company's logo in
    ''' the middle (the high error correction level keeps the code readable under it).
    ''' </summary>
    Public Class regraNegocioQRCODE

        ''' <summary>The QR code of texto, largura x altura pixels, with the logo file caminhoLogo in its centre ("" for none).</summary>
        Public Shared Function GerarQRCode(largura As Integer, altura As Integer, texto As String, caminhoLogo As String) As Byte()
            Dim logo As Image = Nothing
            If Not String.IsNullOrEmpty(caminhoLogo) AndAlso File.Exists(caminhoLogo) Then logo = Image.FromStream(New MemoryStream(File.ReadAllBytes(caminhoLogo)))
            Return Desenhar(largura, altura, texto, logo, False)
        End Function

        ''' <summary>The QR code of texto, largura x altura pixels, with the logo image bytes (Nothing for none) scaled into its centre.</summary>
        Public Shared Function GerarQRCodePix(largura As Integer, altura As Integer, texto As String, logo As Byte()) As Byte()
            Dim imagem As Image = If(logo Is Nothing OrElse logo.Length = 0, Nothing, Image.FromStream(New MemoryStream(logo)))
            Return Desenhar(largura, altura, texto, imagem, True)
        End Function

        Private Shared Function Desenhar(largura As Integer, altura As Integer, texto As String, logo As Image, escalarLogo As Boolean) As Byte()
            Dim escritor As New BarcodeWriter With {
                .Format = BarcodeFormat.QR_CODE,
                .Options = New QrCodeEncodingOptions With {.Width = largura, .Height = altura, .Margin = 1, .ErrorCorrection = ErrorCorrectionLevel.H, .CharacterSet = "UTF-8"}
            }
            Using codigo As Bitmap = escritor.Write(texto)
                If logo IsNot Nothing Then
                    Using g As Graphics = Graphics.FromImage(codigo)
                        ' A scaled logo takes a fifth of the side; a logo file is drawn at its own size (CaminhoLogomarcaEmpresa sized it).
                        Dim w As Integer = If(escalarLogo, codigo.Width \ 5, Math.Min(logo.Width, codigo.Width \ 3))
                        Dim h As Integer = If(escalarLogo, codigo.Height \ 5, Math.Min(logo.Height, codigo.Height \ 3))
                        g.DrawImage(logo, (codigo.Width - w) \ 2, (codigo.Height - h) \ 2, w, h)
                    End Using
                    logo.Dispose()
                End If
                Using saida As New MemoryStream()
                    codigo.Save(saida, ImageFormat.Png)
                    Return saida.ToArray()
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Writes the company's logo (image bytes) scaled to largura x altura as a PNG in the folder caminho,
        ''' named after the machine so that machines sharing the folder don't overwrite each other's; returns
        ''' the file's path, or "" when there is no logo.
        ''' </summary>
        Public Function CaminhoLogomarcaEmpresa(caminho As String, logo As Byte(), largura As Integer, altura As Integer, maquina As String) As String
            If logo Is Nothing OrElse logo.Length = 0 Then Return String.Empty
            Dim arquivo As String = Path.Combine(caminho, $"logomarca_pix_{maquina}.png")
            Using original As Image = Image.FromStream(New MemoryStream(logo)), reduzida As New Bitmap(largura, altura)
                Using g As Graphics = Graphics.FromImage(reduzida)
                    g.DrawImage(original, 0, 0, largura, altura)
                End Using
                reduzida.Save(arquivo, ImageFormat.Png)
            End Using
            Return arquivo
        End Function
    End Class
End Namespace
