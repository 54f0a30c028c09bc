' Part of the Crystal Reports stand-in: the font resolver that PDFsharp needs where it finds no system fonts
' of its own (Mono on Linux). It serves "DejaVu Sans" and its bold face from the machine's font folders
' (Debian's fonts-dejavu-core, installed by scripts/install.sh).
Imports System.IO
Imports PdfSharp.Fonts

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Class FontesDejaVu
        Implements IFontResolver

        Friend Const Familia As String = "DejaVu Sans"

        ''' <summary>Set as PDFsharp's fallback, so that a resolver another part of the program sets keeps first place.</summary>
        Friend Shared Sub Registrar()
            If GlobalFontSettings.FallbackFontResolver Is Nothing Then GlobalFontSettings.FallbackFontResolver = New FontesDejaVu()
        End Sub

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            If Not String.Equals(familyName, Familia, StringComparison.OrdinalIgnoreCase) Then Return Nothing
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
