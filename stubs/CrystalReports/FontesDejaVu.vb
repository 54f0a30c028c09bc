' Part of the Crystal Reports stand-in: the font resolver that PDFsharp needs where it finds no system fonts
' of its own (Mono on Linux). It serves DejaVu Sans, regular or bold, for every family name, from the machine's
' font folders (Debian's fonts-dejavu-core, installed by scripts/install.sh).
Imports System.IO
Imports PdfSharp.Fonts

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Class FontesDejaVu
        Implements IFontResolver

        Friend Const Familia As String = "DejaVu Sans"

        ''' <summary>
        ''' Set as PDFsharp's fallback where no other part of the program has set a resolver. PDFsharp takes no
        ''' resolver once a font was used, so whichever PDF comes first in the process sets the one that serves all.
        ''' </summary>
        Friend Shared Sub Registrar()
            If GlobalFontSettings.FontResolver Is Nothing AndAlso GlobalFontSettings.FallbackFontResolver Is Nothing Then
                GlobalFontSettings.FallbackFontResolver = New FontesDejaVu()
            End If
        End Sub

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo(If(isBold, "DejaVuSans-Bold", "DejaVuSans"))
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            For Each pasta As String In {"/usr/share/fonts", Environment.GetFolderPath(Environment.SpecialFolder.Fonts)}
                If pasta = "" OrElse Not Directory.Exists(pasta) Then Continue For
                Dim arquivos As String() = Directory.GetFiles(pasta, faceName & ".ttf", SearchOption.AllDirectories)
                If arquivos.Length > 0 Then Return File.ReadAllBytes(arquivos(0))
            Next
            Throw New FileNotFoundException("Fonte não encontrada: " & faceName & ".ttf (pacote fonts-dejavu-core)")
        End Function

    End Class

End Namespace
