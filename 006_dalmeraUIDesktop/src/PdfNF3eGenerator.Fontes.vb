Imports System.IO
Imports PdfSharp.Fonts

''' <summary>
''' PDFsharp 6 finds no fonts by itself under Mono on Linux: before the first PDF is made the class hands
''' it a resolver that serves every family the document names ("Arial") from Liberation Sans, which has
''' Arial's metrics (Debian package fonts-liberation, installed by scripts/install.sh).
''' </summary>
Partial Public Class PdfNF3eGenerator

    ''' <summary>
    ''' PDFsharp takes no resolver once a font was used: where another part of the program has already
    ''' set one (the report stand-in's fallback), that one serves.
    ''' </summary>
    Shared Sub New()
        If GlobalFontSettings.FontResolver Is Nothing AndAlso GlobalFontSettings.FallbackFontResolver Is Nothing Then
            GlobalFontSettings.FontResolver = New ResolvedorFontes()
        End If
    End Sub

    Private Class ResolvedorFontes
        Implements IFontResolver

        Private Const PastaFontes As String = "/usr/share/fonts/truetype/liberation"

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Dim estilo As String = If(bold, "Bold", "") & If(italic, "Italic", "")
            Return New FontResolverInfo("LiberationSans-" & If(estilo = "", "Regular", estilo))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(Path.Combine(PastaFontes, faceName & ".ttf"))
        End Function

    End Class

End Class
