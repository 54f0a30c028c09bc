' Part of the Crystal Reports stand-in (the real renderer can't be had here): the PDF that ExportToDisk and
' ExportToStream write, through PDFsharp. A4 landscape pages of plain text: the report's name, its parameter
' values, and each table of its data source (column names, then one line a row, values between " | "),
' then the same for each subreport. A line too wide for the page goes on in the next.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace CrystalDecisions.CrystalReports.Engine

    Friend NotInheritable Class ExportacaoPdf

        Private Const Margem As Double = 36
        Private Const Separador As String = " | "

        Private ReadOnly _documento As New PdfDocument()
        Private ReadOnly _normal As New XFont(FontesDejaVu.Familia, 7.5, XFontStyleEx.Regular)
        Private ReadOnly _negrito As New XFont(FontesDejaVu.Familia, 7.5, XFontStyleEx.Bold)
        Private ReadOnly _titulo As New XFont(FontesDejaVu.Familia, 11, XFontStyleEx.Bold)
        Private _pagina As PdfPage
        Private _grafico As XGraphics
        Private _y As Double

        Private Sub New()
        End Sub

        Friend Shared Sub Escrever(ByVal relatorio As ReportDocument, ByVal destino As Stream)
            FontesDejaVu.Registrar()
            Dim pdf As New ExportacaoPdf()
            pdf._documento.Info.Title = relatorio.Nome
            pdf.NovaPagina()
            pdf.Linha(relatorio.Nome, pdf._titulo)
            pdf.Conteudo(relatorio)
            pdf._grafico.Dispose()
            pdf._documento.Save(destino, False)
        End Sub

        Private Sub Conteudo(ByVal relatorio As ReportDocument)
            If relatorio.Parametros.Count > 0 Then
                Linha("Parâmetros", _negrito)
                For Each parametro As DictionaryEntry In relatorio.Parametros
                    Linha(parametro.Key & ": " & ReportDocument.Texto(parametro.Value), _normal)
                Next
            End If
            For Each tabela As DataTable In relatorio.Tabelas
                _y += _normal.Size
                Linha("Tabela " & tabela.TableName & " (" & tabela.Rows.Count & " linhas)", _negrito)
                Linha(String.Join(Separador, tabela.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)), _negrito)
                For Each registro As DataRow In tabela.Rows
                    Linha(String.Join(Separador, registro.ItemArray.Select(AddressOf ReportDocument.Texto)), _normal)
                Next
            Next
            For Each subreport As ReportDocument In relatorio.ListaSubreports
                _y += _normal.Size
                Linha("Sub-relatório " & subreport.Nome, _titulo)
                Conteudo(subreport)
            Next
        End Sub

        Private Sub NovaPagina()
            If _grafico IsNot Nothing Then _grafico.Dispose()
            _pagina = _documento.AddPage()
            _pagina.Width = XUnit.FromMillimeter(297)
            _pagina.Height = XUnit.FromMillimeter(210)
            _grafico = XGraphics.FromPdfPage(_pagina)
            _y = Margem
        End Sub

        Private Sub Linha(ByVal texto As String, ByVal fonte As XFont)
            Dim largura As Double = _pagina.Width.Point - 2 * Margem
            Dim altura As Double = fonte.GetHeight()
            Do
                Dim parte As String = Cabe(texto, fonte, largura)
                If _y + altura > _pagina.Height.Point - Margem Then NovaPagina()
                _grafico.DrawString(parte, fonte, XBrushes.Black, New XRect(Margem, _y, largura, altura), XStringFormats.TopLeft)
                _y += altura
                texto = texto.Substring(parte.Length)
            Loop While texto.Length > 0
        End Sub

        ''' <summary>The longest start of the text that fits the width, cut after a space where there is one.</summary>
        Private Function Cabe(ByVal texto As String, ByVal fonte As XFont, ByVal largura As Double) As String
            If _grafico.MeasureString(texto, fonte).Width <= largura Then Return texto
            Dim cabem As Integer = 1
            Dim naoCabem As Integer = texto.Length
            While naoCabem - cabem > 1
                Dim meio As Integer = (cabem + naoCabem) \ 2
                If _grafico.MeasureString(texto.Substring(0, meio), fonte).Width <= largura Then cabem = meio Else naoCabem = meio
            End While
            Dim espaco As Integer = texto.LastIndexOf(" "c, cabem - 1)
            If espaco > cabem \ 2 Then cabem = espaco + 1
            Return texto.Substring(0, cabem)
        End Function

    End Class

End Namespace
