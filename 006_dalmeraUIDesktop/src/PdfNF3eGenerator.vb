' Turns an NF3e electricity invoice XML into an A4 PDF, using PdfSharp for drawing, ZXing for the
' QR codes and System.Drawing bitmaps for the bar code. GerarPdf loads the XML and keeps the main
' element groups, the optional DataTables, the colors and the fonts in fields. It then calls the
' block methods in a fixed order. Every block reads the shared vertical cursor _y, draws below it
' and moves it down, and calls Garantir or NovaPagina to start a new page, which redraws the
' header. The item table on the first page stops above the space the later blocks need, and
' BlocoItensContinuacao prints any leftover items on extra pages at the end. Small shared helpers
' (Tx, Desc, Dec, FmtN, Texto, Quebrar, Escala) read XML without failing on Nothing, parse with
' the invariant culture, format in pt-BR and shrink text to fit.
Imports System.IO
Imports System.Text.RegularExpressions
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Pdf

''' <summary>
''' All state for one document lives in instance fields, and GerarPdf reassigns them on each call.
''' Two calls on the same instance must therefore never run at the same time, or they would draw
''' into each other's pages.
''' </summary>
Public Class PdfNF3eGenerator

    ''' <summary>
    ''' A4 page size in points (595.28 x 841.89). All coordinates below are in points, measured from
    ''' the top-left corner of the page.
    ''' </summary>
    Private Const PW As Double = 595.28
    Private Const PH As Double = 841.89
    Private Const ML As Double = 18.0
    ''' <summary>
    ''' Content width is the page width minus both side margins: 595.28 - 2 x 18 = 559.28. The right
    ''' edge of the content is therefore ML + CW = 577.28.
    ''' </summary>
    Private Const CW As Double = 559.28
    ''' <summary>
    ''' Bottom margin. PH - MB = 819.89 is the lowest y that Garantir, the item loops and the
    ''' history rows allow a block to reach.
    ''' </summary>
    Private Const MB As Double = 22.0

    Private _doc As PdfDocument
    Private _gfx As XGraphics
    ''' <summary>
    ''' Vertical cursor on the current page. Each block starts drawing at _y and leaves it below
    ''' itself. After DesenharCabecalho, _y is 14 + 54 + 6 = 74 on every page.
    ''' </summary>
    Private _y As Double
    Private _cor As XColor
    Private _corBrush As XBrush
    ''' <summary>
    ''' Light tint used for zebra rows and table headings. MisturarComBranco mixes the primary color
    ''' 88% toward white.
    ''' </summary>
    Private _corClaraBrush As XBrush
    Private _corPen As XPen
    ''' <summary>
    ''' Thin light-blue pen with a fixed color, not derived from the primary color. It draws the
    ''' inner column dividers of the item and history tables.
    ''' </summary>
    Private _penClaro As XPen
    Private _logoPath As String = ""

    Private FNorm As XFont
    Private FBold As XFont
    Private FSmall As XFont
    Private FSmallBold As XFont
    Private FTiny As XFont

    ''' <summary>
    ''' Cached XML groups. Any of them may be Nothing when the element is absent, so every read goes
    ''' through Tx or Desc, which return "" for Nothing.
    ''' </summary>
    Private _root As XElement
    Private _inf As XElement
    Private _ide As XElement
    Private _emit As XElement
    Private _dest As XElement
    Private _ac As XElement
    Private _fat As XElement
    Private _med As XElement
    Private _tot As XElement
    Private _prot As XElement
    Private _chave As String = ""
    ''' <summary>
    ''' Every det element under infNF3e, in document order. _indiceContinuacaoItens indexes into
    ''' this list.
    ''' </summary>
    Private _dets As List(Of XElement)
    ''' <summary>
    ''' Fallback unit tariffs keyed by item number, filled from dtTarifa by CarregarTarifas.
    ''' ObterTarifaItem uses them only when the XML carries no applied tariff.
    ''' </summary>
    Private _tarifasPorItem As Dictionary(Of Integer, Decimal)
    Private _dtHistorico As DataTable
    Private _dtLeituras As DataTable
    Private _logoBytes As Byte() = Nothing
    ''' <summary>
    ''' Index of the first det not yet printed. BlocoItens resets it to 0 and advances it.
    ''' BlocoItensContinuacao continues from where it stopped, so the two must run in that order.
    ''' </summary>
    Private _indiceContinuacaoItens As Integer = 0

    ''' <summary>
    ''' Every element lookup adds this namespace. An element in another namespace, or in none, is
    ''' read as missing.
    ''' </summary>
    Private Shared ReadOnly NS As XNamespace = "http://www.portalfiscal.inf.br/nf3e"
    ''' <summary>
    ''' Numbers and dates from the XML and the DataTables are parsed with INV (dot as decimal
    ''' separator). Display text is formatted with PT (comma decimals, dot thousands).
    ''' </summary>
    Private Shared ReadOnly PT As New System.Globalization.CultureInfo("pt-BR")
    Private Shared ReadOnly INV As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
    ''' <summary>
    ''' One five-character pattern per digit 0-9, indexed by the digit value. DesenharItf reads each
    ''' character as a narrow ("n", 1 unit) or wide ("w", 3 units) element.
    ''' </summary>
    Private Shared ReadOnly ItfPat As String() = {"nnwwn", "wnnnw", "nwnnw", "wwnnn", "nnwnw", "wnwnn", "nwwnn", "nnnww", "wnnwn", "nwnwn"}

    ''' <summary>
    ''' Returns True when the PDF file exists after saving. Failures surface as exceptions, not
    ''' False: a bad XML, a missing infNF3e, a dtTarifa with missing columns or duplicate items, or
    ''' a save error.
    ''' </summary>
    Public Function GerarPdf(xmlPath As String, pdfPath As String,
                              Optional corPrimaria As String = "#0072BC",
                              Optional logoPath As String = "",
                              Optional dtTarifa As DataTable = Nothing,
                              Optional dtHistorico As DataTable = Nothing,
                              Optional dtLeituras As DataTable = Nothing,
                              Optional logoBytes As Byte() = Nothing) As Boolean

        Dim doc As XDocument = XDocument.Load(xmlPath)
        _root = doc.Root
        ' Descendants finds infNF3e both when it sits directly under the root and when the invoice
        ' is wrapped together with its protocol.
        _inf = doc.Descendants(NS + "infNF3e").FirstOrDefault

        If _inf Is Nothing Then
            Throw New InvalidDataException("Elemento infNF3e não encontrado no XML.")
        End If

        _ide = _inf.Element(NS + "ide")
        _emit = _inf.Element(NS + "emit")
        _dest = _inf.Element(NS + "dest")
        _ac = _inf.Element(NS + "acessante")
        _fat = _inf.Element(NS + "gFat")
        ' Only the first gMed is used; it feeds the reading dates and the meter number.
        _med = _inf.Elements(NS + "gMed").FirstOrDefault
        _tot = _inf.Element(NS + "total")
        ' The protocol block is searched from the document root and is Nothing when the XML
        ' carries none. Tx then gives "" for the protocol number and the receipt date.
        _prot = doc.Descendants(NS + "infProt").FirstOrDefault
        _dets = _inf.Descendants(NS + "det").ToList()
        ' Loaded before the first page is created, so a malformed tariff table throws before any
        ' drawing starts. LinhaItem reads the result later.
        CarregarTarifas(dtTarifa)
        _dtHistorico = dtHistorico
        _dtLeituras = dtLeituras
        _logoBytes = logoBytes

        Dim idAttr = _inf.Attribute("Id")
        ' Removes every "NF3e" occurrence from the Id attribute, so "NF3e123" becomes "123".
        ' Without an Id, the key comes from chNF3e in the protocol.
        _chave = If(idAttr IsNot Nothing, idAttr.Value.Replace("NF3e", ""), Tx(_prot, "chNF3e"))
        _logoPath = If(logoPath, "")
        ' Colors and pens must exist before NovaPagina runs, because the header it draws uses
        ' _corBrush.
        _cor = ParseCor(corPrimaria)
        _corBrush = New XSolidBrush(_cor)
        _corClaraBrush = New XSolidBrush(MisturarComBranco(_cor, 0.88))
        _corPen = New XPen(_cor, 0.8)
        _penClaro = New XPen(XColor.FromArgb(207, 227, 243), 0.4)

        FNorm = New XFont("Arial", 7, XFontStyle.Regular)
        FBold = New XFont("Arial", 8, XFontStyle.Bold)
        FSmall = New XFont("Arial", 6, XFontStyle.Regular)
        FSmallBold = New XFont("Arial", 6.5, XFontStyle.Bold)
        FTiny = New XFont("Arial", 5.5, XFontStyle.Regular)

        _doc = New PdfDocument()
        _doc.Info.Title = "DANF3E " & Tx(_ide, "nNF")
        _doc.Info.Author = Tx(_emit, "xNome")

        ' Creates page one and draws its header, which puts _y at 74 before the first block.
        NovaPagina()

        ' The order matters. BlocoItens reserves room for history, technical info, messages and
        ' the payment slip so they fit on the page below it. Leftover items are printed last,
        ' after the slip.
        BlocoIdentificacao()
        BlocoReferencia()
        BlocoItens()
        BlocoHistorico()
        BlocoInfoTecnicas()
        BlocoMensagens()
        BlocoBoleto()
        BlocoItensContinuacao()

        ' The last page's drawing context is released before the document is saved. NovaPagina has
        ' already released every earlier one.
        If _gfx IsNot Nothing Then _gfx.Dispose()
        _doc.Save(pdfPath)
        _doc.Close()
        Return File.Exists(pdfPath)
    End Function

    ''' <summary>
    ''' Only one drawing context is kept. The previous page's context is disposed before the new
    ''' page gets its own, and the header then resets _y.
    ''' </summary>
    Private Sub NovaPagina()
        If _gfx IsNot Nothing Then _gfx.Dispose()

        Dim p As PdfPage = _doc.AddPage()
        p.Size = PageSize.A4
        _gfx = XGraphics.FromPdfPage(p)
        DesenharCabecalho()
    End Sub

    ''' <summary>
    ''' Starts a new page when a block of height h placed at _y would cross 819.89. For example, _y
    ''' = 800 with h = 34 gives 834, so a new page starts and _y becomes 74. A block taller than a
    ''' whole page is not split.
    ''' </summary>
    Private Sub Garantir(h As Double)
        If _y + h > PH - MB Then NovaPagina()
    End Sub

    ''' <summary>
    ''' Draws the colored header band from y 14 to 68 on every page: the logo or trade name on the
    ''' left, issuer text from x 168, and an environment label on the right. Ends by setting _y.
    ''' </summary>
    Private Sub DesenharCabecalho()
        Dim top As Double = 14
        Dim height As Double = 54
        _gfx.DrawRoundedRectangle(_corBrush, ML, top, CW, height, 6, 6)

        Dim empresaX As Double = 168
        Dim logo As XImage = Nothing
        Dim logoStream As MemoryStream = Nothing
        Try
            ' Logo bytes take precedence over the logo path. The image and its stream are disposed
            ' in Finally, so the logo is decoded again for each page header.
            If _logoBytes IsNot Nothing AndAlso _logoBytes.Length > 0 Then
                logoStream = New MemoryStream(_logoBytes, False)
                logo = XImage.FromStream(logoStream)
            ElseIf Not String.IsNullOrWhiteSpace(_logoPath) AndAlso File.Exists(_logoPath) Then
                logo = XImage.FromFile(_logoPath)
            End If
            If logo IsNot Nothing Then
                Dim logoBoxX As Double = 25
                Dim logoBoxY As Double = top + 4
                Dim logoBoxW As Double = 136
                Dim logoBoxH As Double = height - 8
                ' Fits the logo inside a 136 x 46 box and keeps its aspect ratio. A 400 x 100 logo
                ' gets w = 136 and h = 34. A 100 x 100 logo gets h = 136 first, which is capped to
                ' 46, so w = 46 and it is centered with (136 - 46) / 2 = 45 pt on each side.
                Dim ratio As Double = logo.PixelWidth / logo.PixelHeight
                Dim w As Double = logoBoxW
                Dim h As Double = w / ratio
                If h > logoBoxH Then
                    h = logoBoxH
                    w = h * ratio
                End If
                Dim logoX As Double = logoBoxX + (logoBoxW - w) / 2
                Dim logoY As Double = logoBoxY + (logoBoxH - h) / 2
                _gfx.DrawImage(logo, logoX, logoY, w, h)
            Else
                ' With no usable logo, the trade name is drawn in white in the logo area, shrunk
                ' by Texto to fit 110 pt.
                Dim nomeFantasia As String = Tx(_emit, "xFant")
                If nomeFantasia = "" Then nomeFantasia = ""

                Texto(nomeFantasia, 28, top + 12, 110, New XFont("Arial", 17, XFontStyle.Bold), XBrushes.White)
                Texto("", 28, top + 33, 110, FNorm, XBrushes.White)
            End If
        Finally
            If logo IsNot Nothing Then logo.Dispose()
            If logoStream IsNot Nothing Then logoStream.Dispose()
        End Try

        Dim fTitulo As New XFont("Arial", 7.2, XFontStyle.Bold)
        Dim fSub As New XFont("Arial", 6.8, XFontStyle.Regular)

        Texto("DANF3E - DOCUMENTO AUXILIAR DA NOTA FISCAL DE ENERGIA ELÉTRICA ELETRÔNICA",
              empresaX, top + 7, 300, fTitulo, XBrushes.White)

        ' enderEmit may be Nothing, and Tx then gives "", so the address lines still draw with
        ' only their fixed text.
        Dim enderEmit As XElement = If(_emit Is Nothing, Nothing, _emit.Element(NS + "enderEmit"))
        Texto(Endereco(enderEmit, False), empresaX, top + 20, 300, fSub, XBrushes.White)
        Texto(Tx(enderEmit, "xMun") & "/" & Tx(enderEmit, "UF") & " - CEP: " & MascCep(Tx(enderEmit, "CEP")), empresaX, top + 29, 300, fSub, XBrushes.White)

        Texto("CNPJ " & MascCnpj(Tx(_emit, "CNPJ")), empresaX, top + 38, 300, fSub, XBrushes.White)

        Dim homologacao As String = ""
        If Tx(_ide, "tpAmb") = "2" Then homologacao = "HOMOLOGAÇÃO - " & homologacao
        ' Right-aligned in a 142 pt box starting at 595.28 - 18 - 150 = 427.28. Text appears only
        ' when tpAmb is "2"; otherwise Texto skips the empty string.
        Texto(homologacao, PW - ML - 150, top + 20, 142, New XFont("Arial", 11, XFontStyle.Bold), XBrushes.White, 2)

        _y = top + height + 6
    End Sub

    ''' <summary>
    ''' Lays out two columns, each (559.28 - 6) / 2 = 276.64 wide. The left column holds the
    ''' classification box and the recipient box with the UC badge; the right holds the QR code, the
    ''' fiscal lines and the reading dates. _y ends below whichever column is taller.
    ''' </summary>
    Private Sub BlocoIdentificacao()
        Dim top As Double = _y
        Dim gap As Double = 6
        Dim leftW As Double = (CW - gap) / 2
        Dim rightX As Double = ML + leftW + gap
        Dim rightW As Double = CW - leftW - gap

        Dim hClass As Double = 36
        Caixa(ML, top, leftW, hClass)
        Texto("Classificação - Subgrupo / Classe / Subclasse / Modalidade / Fase / Acesso", 24, top + 3, leftW - 12, FSmallBold, _corBrush)

        Dim classificacao As String = Me.Classificacao()

        Dim larguraMaxClass As Double = leftW - 12
        Dim fontClass As XFont = FNorm
        ' Lowers the font by 0.2 pt until the classification wraps into at most two lines or the
        ' font reaches 4 pt. A 7 pt text that needs three lines is tried at 6.8, 6.6 and so on.
        Dim linhasClass As List(Of String) = Quebrar(classificacao, fontClass, larguraMaxClass)
        Dim tamanhoClass As Double = FNorm.Size

        Do While linhasClass.Count > 2 AndAlso tamanhoClass > 4
            tamanhoClass = Math.Max(4.0, tamanhoClass - 0.2)
            fontClass = New XFont(FNorm.FontFamily.Name, tamanhoClass, FNorm.Style)
            linhasClass = Quebrar(classificacao, fontClass, larguraMaxClass)
        Loop

        ' Still more than two lines at 4 pt: the second line loses one character at a time until
        ' the text plus "..." fits, and the rest is dropped.
        Dim quantidadeLinhasClass As Integer = Math.Min(2, linhasClass.Count)
        For cl = 0 To quantidadeLinhasClass - 1
            Dim txtLinha As String = linhasClass(cl)

            If cl = 1 AndAlso linhasClass.Count > 2 Then
                Do While txtLinha.Length > 0 AndAlso _gfx.MeasureString(txtLinha & "...", fontClass).Width > larguraMaxClass
                    txtLinha = txtLinha.Substring(0, txtLinha.Length - 1).TrimEnd()
                Loop
                txtLinha &= "..."
            End If

            Texto(txtLinha, 24, top + 14 + (cl * fontClass.Height), larguraMaxClass, fontClass)
        Next

        Dim yDest As Double = top + hClass + 4
        Dim xDest As Double = 24
        Dim enderDest As XElement = If(_dest Is Nothing, Nothing, _dest.Element(NS + "enderDest"))
        ' Recipient text width is 276.64 - 85 = 191.64, so it ends near the UC badge, whose left
        ' edge is 18 + 276.64 - 74 - 6 = 214.64.
        Dim larguraDest As Double = leftW - 85
        ' Shows the CNPJ when present, otherwise the CPF, each masked only when it has the
        ' expected length.
        Dim docDest As String = If(Tx(_dest, "CNPJ") <> "", MascCnpj(Tx(_dest, "CNPJ")), MascCpf(Tx(_dest, "CPF")))

        Dim enderecoDest As String = Tx(enderDest, "xLgr")
        If Tx(enderDest, "nro") <> "" Then enderecoDest &= ", " & Tx(enderDest, "nro")
        If Tx(enderDest, "xCpl") <> "" Then enderecoDest &= " - " & Tx(enderDest, "xCpl")

        Dim fAlturaPadrao As Double = New XFont("Arial", 6.5, XFontStyle.Regular).Height
        ' The box height repeats the word wrap of CampoLimitadoAlinhado: name lines, one CPF line,
        ' address lines, one complement line and padding. With one name line and one address line
        ' that is 10 + 4 line heights, so it stays at the 49 pt floor unless the line height
        ' exceeds 9.75. Change the two wrap routines together.
        Dim linhasNome As Integer = ContarLinhasCampo("NOME:", Tx(_dest, "xNome"), larguraDest, 3)
        Dim linhasEndereco As Integer = ContarLinhasCampo("ENDEREÇO:", enderecoDest, larguraDest, 3)
        Dim hDest As Double = Math.Max(49.0, 4.0 + (linhasNome + 1 + linhasEndereco) * fAlturaPadrao + 1.0 + fAlturaPadrao + 5.0)

        Dim yDadosDest As Double = yDest + 4
        ' Each call draws one field and returns the y below its last line, which becomes the start
        ' of the next field.
        yDadosDest = CampoLimitadoAlinhado("NOME:", Tx(_dest, "xNome"), xDest, yDadosDest, larguraDest, 3)
        yDadosDest = CampoLimitadoAlinhado("CPF/CNPJ:", docDest, xDest, yDadosDest, larguraDest, 1)
        yDadosDest = CampoLimitadoAlinhado("ENDEREÇO:", enderecoDest, xDest, yDadosDest, larguraDest, 3)

        ' Joins district, city and UF with " - " and skips blanks, so missing parts leave no empty
        ' separators.
        Dim enderecoComplemento As String = String.Join(" - ", {Tx(enderDest, "xBairro"), Tx(enderDest, "xMun"), Tx(enderDest, "UF")}.Where(Function(v) Not String.IsNullOrWhiteSpace(v)))
        Dim cepDest As String = MascCep(Tx(enderDest, "CEP"))
        If cepDest <> "" Then enderecoComplemento &= If(enderecoComplemento <> "", " - ", "") & "CEP " & cepDest

        Texto(enderecoComplemento, xDest, yDadosDest + 1, leftW - 12, New XFont("Arial", 6.5, XFontStyle.Regular))

        Dim ucW As Double = 74
        Dim xAc As Double = ML + leftW - ucW - 6

        ' UC badge: a colored rounded title strip 10 pt high, then a 13 pt orange strip whose top
        ' corners are squared so it joins the title.
        _gfx.DrawRoundedRectangle(_corBrush, xAc, yDest + 3, ucW, 10, 3, 3)
        Texto("Número UC", xAc + 2, yDest + 4, ucW - 4, FSmallBold, XBrushes.White, 1)

        DesenharPreenchimentoCantosInferiores(New XSolidBrush(XColor.FromArgb(245, 166, 35)), xAc, yDest + 13, ucW, 13, 3)
        Texto(Tx(_ac, "idAcesso"), xAc + 2, yDest + 15, ucW - 4, FBold, XBrushes.Black, 1)

        Dim rightTitleH As Double = 10
        Dim rightTopY As Double = top + rightTitleH

        ' The QR text is searched anywhere in the document, because qrCodNF3e lies outside
        ' infNF3e.
        Dim qrUrl As String = Desc(_root, "qrCodNF3e")
        Dim qrTotalSize As Double = 49.0

        If qrUrl <> "" Then
            DesenharQr(qrUrl, rightX + 5, rightTopY + 3, qrTotalSize)
        End If

        ' With a QR code, the text starts 49 + 10 = 59 pt right of the column; without one it
        ' starts 5 pt in.
        Dim chaveTextX As Double = rightX + (If(qrUrl <> "", qrTotalSize + 10, 5))
        Dim chaveTextW As Double = rightX + rightW - chaveTextX - 5
        Dim currentY As Double = rightTopY + 3
        Dim metaLineH As Double = 10

        Dim notaNumero As String = Tx(_ide, "nNF")
        Dim notaFormatada As String = notaNumero
        Dim notaLong As Long
        ' The pt-BR group separator is a dot, so note number 123 prints as "000.000.123". A
        ' non-numeric nNF is shown as it is.
        If Long.TryParse(notaNumero, notaLong) Then notaFormatada = notaLong.ToString("000,000,000", PT)
        ' The series is padded to three characters: "1" becomes "001".
        Dim serieTxt As String = Tx(_ide, "serie").PadLeft(3, "0"c)
        Dim dataTxt As String = FmtData(Tx(_ide, "dhEmi"))
        Dim protTxt As String = Tx(_prot, "nProt")
        Dim recTxt As String = FmtData(Tx(_prot, "dhRecbto"))
        ' Protocol number and receipt date are joined by " - " only when both are present, so
        ' neither value is left with a dangling separator.
        If recTxt <> "" Then protTxt &= If(protTxt <> "", " - ", "") & recTxt
        DesenharLinhaFiscalMista(New String() {"NOTA FISCAL Nº ", " - SÉRIE: ", "  DATA EMISSÃO: "}, New String() {notaFormatada, serieTxt, dataTxt}, chaveTextX, currentY, chaveTextW)
        currentY += metaLineH
        DesenharLinhaFiscalMista(New String() {"CONSULTE CHAVE DE ACESSO EM: "}, New String() {"https://sat.sef.sc.gov.br/nf3e/consulta"}, chaveTextX, currentY, chaveTextW)
        currentY += metaLineH
        DesenharLinhaFiscalMista(New String() {"CHAVE DE ACESSO: "}, New String() {ChaveFormatada(_chave)}, chaveTextX, currentY, chaveTextW)
        currentY += metaLineH
        DesenharLinhaFiscalMista(New String() {"PROTOCOLO AUTORIZAÇÃO: "}, New String() {protTxt}, chaveTextX, currentY, chaveTextW)
        currentY += metaLineH

        ' The right box is at least 10 + 49 + 7 = 66 pt tall so the QR code fits. The four text
        ' lines need 10 + 3 + 40 - 0 + 5 = 58 pt, so 66 wins unless the layout changes.
        Dim hAviso As Double = Math.Max(rightTitleH + qrTotalSize + 7, currentY - top + 5)
        _gfx.DrawRoundedRectangle(_corPen, rightX, top, rightW, hAviso, 5, 5)
        _gfx.DrawLine(_corPen, rightX, top + rightTitleH, rightX + rightW, top + rightTitleH)
        Texto("Reservado ao Fisco", rightX + 2, top + 1.5, rightW - 4, FSmallBold, _corBrush, 1)

        ' The 28 pt reading-dates table sits 4 pt below the box. The left box height and the final
        ' _y both use the same 28.
        Dim yLeituras As Double = top + hAviso + 4
        DesenharLeiturasDireita(rightX, yLeituras, rightW)

        ' The left box stretches at least to the bottom of the readings box, and further when the
        ' recipient data needs more height.
        Caixa(ML, yDest, leftW, Math.Max(hDest, (yLeituras + 28) - yDest))

        _y = Math.Max(yLeituras + 28, yDest + hDest) + 5
    End Sub

    ''' <summary>
    ''' Draws five columns whose widths come from the weights {1, 1, 0.48, 1.15, 1.08}, which sum to
    ''' 4.71. For a 276.64 pt width, the first column is about 58.7 pt and "Dias" about 28.2 pt.
    ''' </summary>
    Private Sub DesenharLeiturasDireita(xPos As Double, y0 As Double, largura As Double)
        Dim altura As Double = 28
        Dim w As Double = largura
        Caixa(xPos, y0, largura, altura)

        Dim dataAnterior As String = Desc(_med, "dMedAnt")
        ' Accepts the current reading date under either element name and takes the first one
        ' found.
        Dim dataAtual As String = Desc(_med, "dMedAtual", "dMedAtu")
        Dim diasTxt As String = ""
        Dim dDataAnterior As DateTime
        Dim dDataAtual As DateTime
        ' Day count appears only when both dates parse. Both are midnight dates, so TotalDays is a
        ' whole number.
        If TryData(dataAnterior, dDataAnterior) AndAlso TryData(dataAtual, dDataAtual) Then
            diasTxt = CInt((dDataAtual - dDataAnterior).TotalDays).ToString()
        End If

        ' "Não lida" whenever a tpMotNaoLeitura element with a non-empty value exists anywhere
        ' under gMed.
        Dim origemLeitura As String = If(Desc(_med, "tpMotNaoLeitura") = "", "Lida", "Não lida")

        Dim headers() As String = {"Leitura Anterior", "Leitura Atual", "Dias", "Origem da Leitura", "Próxima Leitura"}
        Dim valores() As String = {
            FmtData(dataAnterior),
            FmtData(dataAtual),
            diasTxt,
            origemLeitura,
            FmtData(Tx(_fat, "dProxLeitura"))}
        Dim larguras() As Double = Escala({1, 1, 0.48, 1.15, 1.08}, w)

        Dim x As Double = xPos
        For c = 0 To 4
            Texto(headers(c), x, y0 + 4, larguras(c), FNorm, _corBrush, 1)
            Texto(valores(c), x, y0 + 16, larguras(c), FNorm, XBrushes.Black, 1)
            x += larguras(c)
            ' Dividers go only between columns, four for five columns, inset 2 pt at the top and
            ' bottom.
            If c < 4 Then
                _gfx.DrawLine(_corPen, x, y0 + 2, x, y0 + altura - 2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Needs 28 pt for the boxes plus the 6 pt gap, hence Garantir(34). Tariff flags go on the
    ''' left; reference month, due date and total on the right.
    ''' </summary>
    Private Sub BlocoReferencia()
        Garantir(34)

        Dim top As Double = _y
        Dim alturaRef As Double = 28
        Dim gap As Double = 6
        Dim leftW As Double = (CW - gap) / 2
        Dim rightW As Double = CW - leftW - gap

        Caixa(ML, top, leftW, alturaRef)
        Texto("Bandeira Tarifária", 24, top + 3, leftW * 0.72, FSmallBold, _corBrush)
        Texto("Dias", ML + leftW * 0.78, top + 3, leftW * 0.17, FSmallBold, _corBrush, 2)

        ' Each flag code maps to a set of distinct days, so overlapping periods of the same flag
        ' are not counted twice. Code 1 for days 1-10 and again for days 5-12 gives 12 days, not
        ' 18.
        Dim bandeiras As New Dictionary(Of String, HashSet(Of Date))

        For Each gAdBand In _inf.Descendants(NS + "gAdBand")
            Dim cod As String = Tx(gAdBand, "tpBand").Trim()

            If cod = "" Then
                Continue For
            End If

            If Not bandeiras.ContainsKey(cod) Then
                bandeiras.Add(cod, New HashSet(Of Date))
            End If

            Dim dIniAdBand As DateTime
            Dim dFimAdBand As DateTime

            ' A period counts only when both its dates parse. A flag whose periods all fail still
            ' gets a row showing 0 days.
            If TryData(Tx(gAdBand, "dIniAdBand"), dIniAdBand) AndAlso TryData(Tx(gAdBand, "dFimAdBand"), dFimAdBand) Then
                Dim d As Date = dIniAdBand.Date

                ' Both ends are included, so a period from day 1 to day 10 adds 10 days.
                While d <= dFimAdBand.Date
                    bandeiras(cod).Add(d)
                    d = d.AddDays(1)
                End While
            End If
        Next

        ' Sorted by code text and capped at two, because the box only has room for two 7 pt rows
        ' between top + 12 and top + 26.
        Dim bandeirasOrdenadas As List(Of KeyValuePair(Of String, HashSet(Of Date))) =
            bandeiras.OrderBy(Function(b) b.Key).Take(2).ToList()

        For i = 0 To bandeirasOrdenadas.Count - 1
            Dim yBand As Double = top + 12 + (i * 7)

            If i Mod 2 = 1 Then
                _gfx.DrawRectangle(_corClaraBrush, ML + 1, yBand, leftW - 2, 7)
            End If

            Texto(NomeBandeira(bandeirasOrdenadas(i).Key), 24, yBand, leftW * 0.72, FTiny)
            Texto(bandeirasOrdenadas(i).Value.Count.ToString(), ML + leftW * 0.78, yBand, leftW * 0.17, FTiny, XBrushes.Black, 2)
        Next

        Dim rightX As Double = ML + leftW + gap
        _gfx.DrawRoundedRectangle(_corPen, rightX, top, rightW, alturaRef, 4, 4)
        _gfx.DrawRectangle(_corBrush, rightX, top, rightW, 10)

        ' Three equal columns of about 92.21 pt each. The total column is tinted and the others
        ' are separated by lines.
        Dim tw As Double = rightW / 3
        Dim refTitulos() As String = {"REFERÊNCIA", "VENCIMENTO", "TOTAL A PAGAR"}
        Dim refValores() As String = {FmtComp(Tx(_fat, "CompetFat")), FmtData(Tx(_fat, "dVencFat")), "R$ " & FmtN(Tx(_tot, "vNF"), 2)}

        For rc = 0 To 2
            Dim txOff As Double = rightX + rc * tw

            If rc = 2 Then _gfx.DrawRectangle(_corClaraBrush, txOff + 0.5, top + 10, tw - 1, alturaRef - 10.5)

            Texto(refTitulos(rc), txOff, top + 2, tw, FSmallBold, XBrushes.White, 1)
            Texto(refValores(rc), txOff, top + 16, tw, FBold, XBrushes.Black, 1)

            If rc > 0 Then _gfx.DrawLine(_corPen, txOff, top, txOff, top + alturaRef)
        Next

        _y = top + alturaRef + 6
    End Sub

    ''' <summary>
    ''' Sizes the item table so every block after it still fits on this page. Rows stop at
    ''' limiteItens, and any items left over are printed by BlocoItensContinuacao after the payment
    ''' slip.
    ''' </summary>
    Private Sub BlocoItens()
        Dim cols() As Double = ColunasItens()
        Dim heads() As String = CabecalhosItens()

        ' With 10 history rows and the minimum technical box, the reserve is (19 + 100 + 8) + (55
        ' + 6) + 78 + 85 + 6 = 357, so the table ends at 819.89 - 357 = 462.89.
        Dim limiteItens As Double = (PH - MB) - AlturaReservadaAbaixoDosItens()
        Dim inicioTabela As Double = _y
        _indiceContinuacaoItens = 0

        CabecalhoTabela(cols, heads, 25)
        ' A row (9 pt) is drawn only when the 11 pt total row still fits under it, so the total
        ' row always has room.
        While _indiceContinuacaoItens < _dets.Count AndAlso (_y + 9 + 11) <= limiteItens
            LinhaItem(_dets(_indiceContinuacaoItens), cols, 9, (_indiceContinuacaoItens Mod 2 = 1))
            _indiceContinuacaoItens += 1
        End While

        ' When every item fits, the total row is pushed to the bottom of the reserved area (limit
        ' - 11). The table then has the same height however many items there are.
        If _indiceContinuacaoItens = _dets.Count Then
            _y = Math.Max(_y, limiteItens - 11)
            DesenharTotalItens(cols, 11)
        Else
            ' When items remain, only the side borders are extended to the limit and no total is
            ' drawn. The total appears on the last continuation page.
            CompletarAreaItens(inicioTabela, limiteItens)
            _y = Math.Max(_y, limiteItens)
        End If

        Caixa(ML, inicioTabela, CW, _y - inicioTabela)
        _y += 6
    End Sub

    ''' <summary>
    ''' Each continuation page gets a new header, the item heading, as many 9 pt rows as fit above
    ''' 819.89 with room for the total, and a box down to the page bottom. Only the page holding the
    ''' last item gets the total.
    ''' </summary>
    Private Sub BlocoItensContinuacao()
        If _indiceContinuacaoItens >= _dets.Count Then Return

        Dim cols() As Double = ColunasItens()
        Dim heads() As String = CabecalhosItens()

        Const ROW_H As Double = 9
        Const TOTAL_H As Double = 11
        Dim limiteItens As Double = PH - MB

        Do While _indiceContinuacaoItens < _dets.Count
            NovaPagina()

            Dim inicioTabela As Double = _y
            CabecalhoTabela(cols, heads, 25)

            While _indiceContinuacaoItens < _dets.Count AndAlso (_y + ROW_H + TOTAL_H) <= limiteItens
                LinhaItem(_dets(_indiceContinuacaoItens), cols, ROW_H, (_indiceContinuacaoItens Mod 2 = 1))
                _indiceContinuacaoItens += 1
            End While

            If _indiceContinuacaoItens = _dets.Count Then
                DesenharTotalItens(cols, TOTAL_H)
            End If

            Caixa(ML, inicioTabela, CW, limiteItens - inicioTabela)
        Loop
    End Sub

    ''' <summary>
    ''' The 13 weights sum to 556 and are scaled to 559.28, so the description column is 150 x
    ''' 559.28 / 556 ≈ 150.88 pt. The weight count must match CabecalhosItens and the value array in
    ''' LinhaItem.
    ''' </summary>
    Private Function ColunasItens() As Double()
        Return Escala({150, 28, 46, 42, 40, 38, 24, 24, 32, 38, 24, 32, 38},
                      CW)
    End Function

    ''' <summary>
    ''' Line feeds split a heading into stacked lines, which CabecalhoTabela aligns to the bottom of
    ''' the heading band.
    ''' </summary>
    Private Function CabecalhosItens() As String()
        Return {"Itens de Fatura",
                "Unidade",
                "Quantidade",
                "Preço unitário" & vbLf & "com tributos" & vbLf & "(R$)",
                "Valor" & vbLf & "(R$)",
                "Base Cálculo" & vbLf & "COFINS/PIS" & vbLf & "(R$)",
                "Alíquota" & vbLf & "COFINS" & vbLf & "(%)",
                "Alíquota" & vbLf & "PIS" & vbLf & "(%)",
                "PIS/" & vbLf & "COFINS" & vbLf & "(R$)",
                "Base Cálculo" & vbLf & "ICMS" & vbLf & "(R$)",
                "Alíquota" & vbLf & "ICMS" & vbLf & "(%)",
                "ICMS" & vbLf & "(R$)",
                "Tarifa" & vbLf & "Unitária" & vbLf & "(R$)"}
    End Function

    ''' <summary>
    ''' Places vNF under the fifth column ("Valor"). Its x is ML plus the first four column widths,
    ''' and it is right-aligned within that column less 2 pt.
    ''' </summary>
    Private Sub DesenharTotalItens(cols() As Double, altura As Double)
        _gfx.DrawLine(_corPen, ML, _y, ML + CW, _y)
        Texto("TOTAL", 21.0, _y + 1.5, cols(0), FSmallBold)
        Texto(FmtN(Tx(_tot, "vNF"), 2), ML + cols(0) + cols(1) + cols(2) + cols(3), _y + 1.5, cols(4) - 2, FSmallBold, XBrushes.Black, 2)
        _y += altura
    End Sub

    ''' <summary>
    ''' Estimates the height of every block that BlocoItens leaves room for. The history part takes
    ''' the largest of 10, the XML gHistFat count, the distinct DataTable groups and the printable
    ''' reading rows, at 10 pt each.
    ''' </summary>
    Private Function AlturaReservadaAbaixoDosItens() As Double
        Const HISTORICO_LINHA As Double = 10.0
        Dim grupos As Integer = Math.Max(_inf.Descendants(NS + "gHistFat").Count(), QuantidadeGruposHistorico())
        Dim linhasMedicao As Integer = QuantidadeLinhasMedicoes()
        Dim linhasHistorico As Integer = Math.Max(10, Math.Max(grupos, linhasMedicao))
        Dim reservaHistorico As Double = 19.0 + HISTORICO_LINHA * linhasHistorico + 8.0
        ' Uses the same formula as BlocoInfoTecnicas, so the reserve matches the box that will be
        ' drawn.
        Dim reservaInfoTecnicas As Double = AlturaQuadroTributos() + 6.0
        Dim reservaMensagens As Double = 78.0
        Dim reservaBoleto As Double = 85.0
        Dim margemSeguranca As Double = 6.0

        Return reservaHistorico + reservaInfoTecnicas + reservaMensagens + reservaBoleto + margemSeguranca
    End Function

    ''' <summary>
    ''' Draws only the side lines from _y to the limit. The caller's Caixa then draws the full
    ''' rounded outline over the whole table.
    ''' </summary>
    Private Sub CompletarAreaItens(ini As Double, limite As Double)
        If limite <= _y Then Return
        _gfx.DrawLine(_corPen, ML, _y, ML, limite)
        _gfx.DrawLine(_corPen, ML + CW, _y, ML + CW, limite)
    End Sub

    ''' <summary>
    ''' Heading lines are aligned to the bottom: the first line starts at _y + h - 3 - lines x line
    ''' height. A three-line heading therefore starts higher than a one-line heading, and both end
    ''' on the same baseline. Column 0 is left-aligned and the rest centered.
    ''' </summary>
    Private Sub CabecalhoTabela(cols() As Double, heads() As String, h As Double)
        _gfx.DrawRectangle(_corClaraBrush, ML, _y, CW, h)

        Dim xOff As Double = ML
        For c = 0 To cols.Length - 1
            Dim partes() As String = heads(c).Split(vbLf)
            Dim txOff As Double = _y + h - 3 - (partes.Length * FTiny.Height)

            For Each parte In partes
                Texto(parte, xOff + 1, txOff, cols(c) - 2, FTiny, _corBrush, If(c = 0, 0, 1))
                txOff += FTiny.Height
            Next

            xOff += cols(c)
        Next

        _gfx.DrawLine(_corPen, ML, _y + h, ML + CW, _y + h)
        _y += h
    End Sub

    ''' <summary>
    ''' Always starts with a new empty dictionary, so tariffs from a previous call never carry over.
    ''' No table leaves it empty. Missing columns or a duplicate nItem throw ArgumentException.
    ''' Deleted rows and rows with null cells are skipped.
    ''' </summary>
    Private Sub CarregarTarifas(dtTarifa As DataTable)
        Me._tarifasPorItem = New Dictionary(Of Integer, Decimal)()

        If dtTarifa Is Nothing Then
            Return
        End If

        If Not dtTarifa.Columns.Contains("nItem") OrElse Not dtTarifa.Columns.Contains("vTarifHom") Then
            Throw New ArgumentException("dtTarifa precisa conter as colunas nItem e vTarifHom.", "dtTarifa")
        End If

        For Each row As DataRow In dtTarifa.Rows
            If row.RowState = DataRowState.Deleted OrElse row.IsNull("nItem") OrElse row.IsNull("vTarifHom") Then
                Continue For
            End If

            ' Converted with the invariant culture, so a string cell such as "0.5" is read as one
            ' half.
            Dim nItem As Integer = Convert.ToInt32(row("nItem"), INV)
            Dim vTarifHom As Decimal = Convert.ToDecimal(row("vTarifHom"), INV)

            If Me._tarifasPorItem.ContainsKey(nItem) Then
                Throw New ArgumentException("dtTarifa contém nItem duplicado: " & nItem.ToString(INV), "dtTarifa")
            End If

            Me._tarifasPorItem.Add(nItem, vTarifHom)
        Next
    End Sub

    ''' <summary>
    ''' Prefers vTarifAplic from the item's gTarif group, formatted with 6 decimals. Otherwise it
    ''' looks up the nItem attribute in the table, so 0.5 prints as "0,500000". Without either, or
    ''' with a non-numeric nItem, it returns "".
    ''' </summary>
    Private Function ObterTarifaItem(d As XElement, tarif As XElement) As String
        Dim vTarifAplicada As String = Tx(tarif, "vTarifAplic")
        If vTarifAplicada <> "" Then
            Return FmtN(vTarifAplicada, 6)
        End If
        If Me._tarifasPorItem Is Nothing OrElse Me._tarifasPorItem.Count = 0 Then
            Return ""
        End If

        Dim nItemAttr As XAttribute = d.Attribute("nItem")
        Dim nItem As Integer
        If nItemAttr Is Nothing OrElse Not Integer.TryParse(nItemAttr.Value, nItem) Then
            Return ""
        End If

        Dim vTarifHom As Decimal
        If Me._tarifasPorItem.TryGetValue(nItem, vTarifHom) Then
            Return vTarifHom.ToString("N6", PT)
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Draws one 9 pt item row. Values are read from prod and from the ICMS, PIS and COFINS groups
    ''' under imposto, then signed and formatted in pt-BR with 2 decimals.
    ''' </summary>
    Private Sub LinhaItem(d As XElement, cols() As Double, h As Double, fundoAlternado As Boolean)
        Dim det As XElement = d.Element(NS + "detItem")
        Dim prod As XElement = If(det Is Nothing, Nothing, det.Element(NS + "prod"))
        Dim imp As XElement = If(det Is Nothing, Nothing, det.Element(NS + "imposto"))
        ' Takes the first child of imposto whose local name starts with "ICMS", whatever its
        ' suffix. That group supplies both the normal and the ST fields.
        Dim icms As XElement = If(imp Is Nothing, Nothing, imp.Elements().FirstOrDefault(Function(e) e.Name.LocalName.StartsWith("ICMS")))
        Dim pis As XElement = If(imp Is Nothing, Nothing, imp.Element(NS + "PIS"))
        Dim cofins As XElement = If(imp Is Nothing, Nothing, imp.Element(NS + "COFINS"))
        Dim gTarif As XElement = If(det Is Nothing, Nothing, det.Elements(NS + "gTarif").FirstOrDefault)

        Dim cProd As String = Tx(prod, "cClass").Trim()
        ' Sign is -1 when indDevolucao is "1" anywhere under the det, or when cClass starts with
        ' "590". Money columns print the absolute value times this sign, so such an item always
        ' shows negative whatever sign the XML uses.
        Dim sinalItem As Decimal = If(Desc(d, "indDevolucao") = "1" OrElse cProd.StartsWith("590", StringComparison.Ordinal), -1D, 1D)
        Dim baseICMS As Decimal = Dec(Tx(icms, "vBC"))
        Dim aliqICMS As Decimal = Dec(Tx(icms, "pICMS"))
        Dim vICMS As Decimal = Dec(Tx(icms, "vICMS"))
        Dim baseICMSST As Decimal = Dec(Tx(icms, "vBCST"))
        Dim aliqICMSST As Decimal = Dec(Tx(icms, "pICMSST"))
        Dim vICMSST As Decimal = Dec(Tx(icms, "vICMSST"))
        Dim temICMSNormal As Boolean = baseICMS <> 0D OrElse vICMS <> 0D
        ' When the normal ICMS base and value are both zero but ST figures exist, or a vICMSST
        ' element is present, the ST base, rate and value are shown in the ICMS columns.
        If (baseICMSST <> 0D OrElse vICMSST <> 0D OrElse
            (icms IsNot Nothing AndAlso icms.Element(NS + "vICMSST") IsNot Nothing)) AndAlso
           Not temICMSNormal Then
            baseICMS = baseICMSST
            aliqICMS = aliqICMSST
            vICMS = vICMSST
        End If
        ' PIS and COFINS values are added together because the table has one combined column for
        ' them.
        Dim tribCred As Decimal = Dec(Tx(pis, "vPIS")) + Dec(Tx(cofins, "vCOFINS"))
        Dim valorItem As Decimal = Dec(Tx(prod, "vProd"))

        ' Thirteen values in column order. Rates are shown as absolute values without the return
        ' sign; only amounts carry it.
        Dim vals() As String = {
            Tx(prod, "xProd"),
            UnidadeMed(Tx(prod, "uMed")),
            FmtN(Tx(prod, "qFaturada"), 3),
            FmtN(Tx(prod, "vItem"), 6),
            (Math.Abs(valorItem) * sinalItem).ToString("N2", PT),
            (Math.Abs(Dec(Tx(pis, "vBC"))) * sinalItem).ToString("N2", PT),
            Math.Abs(Dec(Tx(cofins, "pCOFINS"))).ToString("N2", PT),
            Math.Abs(Dec(Tx(pis, "pPIS"))).ToString("N2", PT),
            (Math.Abs(tribCred) * sinalItem).ToString("N2", PT),
            (Math.Abs(baseICMS) * sinalItem).ToString("N2", PT),
            Math.Abs(aliqICMS).ToString("N2", PT),
            (Math.Abs(vICMS) * sinalItem).ToString("N2", PT),
            If(UnidadeMed(Tx(prod, "uMed")) <> "", ObterTarifaItem(d, gTarif), "")}

        If fundoAlternado Then
            _gfx.DrawRectangle(_corClaraBrush, ML, _y, CW, h)
        End If

        Dim xOff As Double = ML
        For c = 0 To cols.Length - 1
            ' Column 0 is left-aligned, column 1 (unit) centered, and every numeric column
            ' right-aligned. Text starts 1.5 pt inside each column and is 3 pt narrower than it.
            Texto(vals(c), xOff + 1.5, _y + 1.5, cols(c) - 3, FTiny, XBrushes.Black, If(c = 0, 0, If(c = 1, 1, 2)))
            xOff += cols(c)

            If c < cols.Length - 1 Then
                _gfx.DrawLine(_penClaro, xOff, _y, xOff, _y + h)
            End If
        Next

        _y += h
    End Sub

    ''' <summary>
    ''' Counts the distinct non-null "grupo" values in the history table, ignoring the imprime flag.
    ''' Returns 0 without a table or a grupo column.
    ''' </summary>
    Private Function QuantidadeGruposHistorico() As Integer
        If _dtHistorico Is Nothing OrElse Not _dtHistorico.Columns.Contains("grupo") Then
            Return 0
        End If

        Return _dtHistorico.AsEnumerable() _
            .Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso Not r.IsNull("grupo")) _
            .Select(Function(r) Convert.ToString(r("grupo"))) _
            .Distinct() _
            .Count()
    End Function

    ''' <summary>
    ''' Returns "" for a missing column or a DBNull cell. Any other value is converted with the
    ''' invariant culture and trimmed.
    ''' </summary>
    Private Function CampoHistorico(r As DataRow, coluna As String) As String
        If Not r.Table.Columns.Contains(coluna) OrElse r.IsNull(coluna) Then Return ""
        Return Convert.ToString(r(coluna), INV).Trim()
    End Function

    Private Function NomeGrandezaMedicao(m As XElement) As String
        ' Leading zeros are removed, so "01" and "1" both map to "Consumo". Unknown codes keep
        ' their raw text after "Grandeza ".
        Select Case Tx(m, "tpGrMed").TrimStart("0"c)
            Case "1"
                Return "Consumo"
            Case "2"
                Return "Reativo Excedente"
            Case "3"
                Return "Demanda"
            Case "4"
                Return "Demanda Reativa"
            Case Else
                Return "Grandeza " & Tx(m, "tpGrMed")
        End Select
    End Function

    ''' <summary>
    ''' Maps each group code to its label, case-insensitively. A row counts when imprime is "1" or
    ''' "True", or for every row when the table has no imprime column. The first row of a group sets
    ''' the label.
    ''' </summary>
    Private Function GruposImpressosHistorico() As Dictionary(Of String, String)
        Dim grupos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If _dtHistorico Is Nothing OrElse Not _dtHistorico.Columns.Contains("grupo") Then Return grupos

        For Each row As DataRow In _dtHistorico.Rows
            If row.RowState = DataRowState.Deleted Then Continue For

            If _dtHistorico.Columns.Contains("imprime") Then
                Dim imprime As String = CampoHistorico(row, "imprime")
                If imprime <> "1" AndAlso Not String.Equals(imprime, "True", StringComparison.OrdinalIgnoreCase) Then Continue For
            End If

            Dim grupo As String = CampoHistorico(row, "grupo")
            If grupo <> "" AndAlso Not grupos.ContainsKey(grupo) Then
                grupos.Add(grupo, CampoHistorico(row, "xGrandFat"))
            End If
        Next

        Return grupos
    End Function

    ''' <summary>
    ''' A reading row counts as non-zero when any of the four numeric columns parses to a non-zero
    ''' value, first with pt-BR and then with the invariant culture. Blank and unparseable cells are
    ''' skipped.
    ''' </summary>
    Private Function LeituraTemValorNaoZero(r As DataRow) As Boolean
        Dim colunas() As String = {"leitura_anterior", "leitura_atual", "residuo", "consumo"}

        For Each coluna In colunas
            Dim txt As String = CampoLeitura(r, coluna)
            If txt = "" Then Continue For

            Dim valor As Decimal
            If (Decimal.TryParse(txt, Globalization.NumberStyles.Any, PT, valor) OrElse
                Decimal.TryParse(txt, Globalization.NumberStyles.Any, INV, valor)) AndAlso valor <> 0D Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Keeps the rows whose group is printed in the history, plus rows with any non-zero reading.
    ''' Deleted rows are skipped, and no table gives an empty list.
    ''' </summary>
    Private Function LinhasLeiturasParaImpressao() As List(Of DataRow)
        Dim linhas As New List(Of DataRow)
        If _dtLeituras Is Nothing Then Return linhas

        Dim gruposImpressos As Dictionary(Of String, String) = GruposImpressosHistorico()
        For Each row As DataRow In _dtLeituras.Rows
            If row.RowState = DataRowState.Deleted Then Continue For

            Dim grupo As String = CampoLeitura(row, "grupo")
            If gruposImpressos.ContainsKey(grupo) OrElse LeituraTemValorNaoZero(row) Then
                linhas.Add(row)
            End If
        Next

        Return linhas
    End Function

    ''' <summary>
    ''' The readings table takes precedence. Only when it is absent are gMedida elements in the XML
    ''' counted.
    ''' </summary>
    Private Function QuantidadeLinhasMedicoes() As Integer
        If _dtLeituras IsNot Nothing Then
            Return LinhasLeiturasParaImpressao().Count
        End If

        Return _inf.Descendants(NS + "gMedida").Count()
    End Function

    Private Function CampoLeitura(r As DataRow, coluna As String) As String
        If Not r.Table.Columns.Contains(coluna) OrElse r.IsNull(coluna) Then Return ""
        Return Convert.ToString(r(coluna), INV).Trim()
    End Function

    ''' <summary>
    ''' Blank input gives "". A value that fails invariant parsing also gives "", through FmtN.
    ''' </summary>
    Private Function FormatarLeitura(valor As String, Optional casas As Integer = 2) As String
        If String.IsNullOrWhiteSpace(valor) Then Return ""
        Return FmtN(valor, casas)
    End Function

    ''' <summary>
    ''' Builds rows of (label, order, month → value) from the history table when it has a "grupo"
    ''' column, otherwise from gHistFat in the XML. Groups found only in the readings table are
    ''' added, the rows are sorted by order, and the result is drawn with four fixed columns and up
    ''' to 13 month columns. Rows break across pages as needed.
    ''' </summary>
    Private Sub BlocoHistorico()
        Const PV_W As Double = 100.0
        Const PVAnt_W As Double = 52.0
        Const PVAtu_W As Double = 52.0
        Const Cons_W As Double = 43.0

        Dim itens As New List(Of Tuple(Of String, Integer, Dictionary(Of String, String)))
        Dim porGrupoCod As New Dictionary(Of String, Tuple(Of String, Integer, Dictionary(Of String, String)))(StringComparer.OrdinalIgnoreCase)
        Dim dRow As DataRow
        Dim atc As Dictionary(Of String, String)

        If _dtHistorico IsNot Nothing AndAlso _dtHistorico.Columns.Contains("grupo") Then
            For Each row As DataRow In _dtHistorico.Rows
                If row.RowState = DataRowState.Deleted Then Continue For

                If _dtHistorico.Columns.Contains("imprime") Then
                    Dim imprime As String = CampoHistorico(row, "imprime")
                    If imprime <> "1" AndAlso Not String.Equals(imprime, "True", StringComparison.OrdinalIgnoreCase) Then Continue For
                End If

                Dim codGrupo As String = CampoHistorico(row, "grupo")
                If codGrupo = "" Then Continue For

                ' The first printable row of a group creates its entry and registers it in
                ' porGrupoCod and itens. Later rows of the same group only add months.
                Dim grupoHist As Tuple(Of String, Integer, Dictionary(Of String, String)) = Nothing
                If Not porGrupoCod.TryGetValue(codGrupo, grupoHist) Then
                    Dim grupoOrdem As Integer = Integer.MaxValue
                    Integer.TryParse(CampoHistorico(row, "ordem_grupo"), grupoOrdem)

                    Dim xGrandFat As String = CampoHistorico(row, "xGrandFat")
                    ' A group without a label gets a row of question marks, so the row is still
                    ' visible.
                    If xGrandFat = "" Then xGrandFat = "?????????"

                    grupoHist = Tuple.Create(xGrandFat, grupoOrdem, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
                    porGrupoCod.Add(codGrupo, grupoHist)
                    itens.Add(grupoHist)
                End If

                Dim competencia As String = CampoHistorico(row, "CompetFat")
                ' Only six-character competence values are used, and the first value seen for a
                ' month wins.
                If competencia.Length = 6 AndAlso Not grupoHist.Item3.ContainsKey(competencia) Then
                    grupoHist.Item3.Add(competencia, CampoHistorico(row, "vFat"))
                End If
            Next
        Else
            Dim ordemGrupo As Integer = 0
            For Each gHist In _inf.Descendants(NS + "gHistFat")
                atc = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each g In gHist.Elements(NS + "gGrandFat")
                    Dim competencia As String = Tx(g, "CompetFat")
                    If competencia.Length <> 6 OrElse atc.ContainsKey(competencia) Then Continue For

                    ' Value falls back from vFat to vMed to vGrandFat. A month with none of them
                    ' is stored as "" and prints blank.
                    Dim valor As String = Tx(g, "vFat")
                    If valor = "" Then valor = Tx(g, "vMed")
                    If valor = "" Then valor = Tx(g, "vGrandFat")
                    atc.Add(competencia, valor)
                Next

                ' XML groups are ordered by their position in the document. They are not added to
                ' porGrupoCod, so no reading row is ever matched to them.
                itens.Add(Tuple.Create(Tx(gHist, "xGrandFat"), ordemGrupo, atc))
                ordemGrupo += 1
            Next
        End If

        ' The first row per group feeds the reading columns. Groups that appear only in this table
        ' and have a non-zero reading get a placeholder label, ordered by their numeric code.
        Dim leituraPorGrupo As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
        If _dtLeituras IsNot Nothing AndAlso _dtLeituras.Columns.Contains("grupo") Then
            For Each row As DataRow In _dtLeituras.Rows
                If row.RowState = DataRowState.Deleted Then Continue For

                Dim grupo As String = CampoLeitura(row, "grupo")
                If grupo = "" Then Continue For

                If Not leituraPorGrupo.ContainsKey(grupo) Then
                    leituraPorGrupo.Add(grupo, row)
                End If

                If Not porGrupoCod.ContainsKey(grupo) AndAlso LeituraTemValorNaoZero(row) Then
                    Dim grupoOrdem As Integer = Integer.MaxValue
                    Integer.TryParse(grupo, grupoOrdem)
                    itens.Add(Tuple.Create("?????????", grupoOrdem, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)))
                    porGrupoCod.Add(grupo, itens(itens.Count - 1))
                End If
            Next
        End If

        ' Nothing is drawn, not even the heading, when there are no groups.
        If itens.Count = 0 Then Return
        itens = itens.OrderBy(Function(i) i.Item2).ToList()

        ' The month keys are text of the form AAAAMM, so a descending sort puts the newest first.
        ' With 14 distinct months, the oldest is dropped.
        Dim meses As List(Of String) =
            itens.SelectMany(Function(i) i.Item3.Keys) _
                .Where(Function(c) c.Length = 6) _
                .Distinct() _
                .OrderByDescending(Function(c) c) _
                .Take(13) _
                .ToList()

        ' The fixed columns take 100 + 52 + 52 + 43 = 247 pt. Thirteen months share the remaining
        ' 559.28 - 247 = 312.28 pt, about 24.02 pt each.
        Dim histGrupoW As Double = PV_W + PVAnt_W + PVAtu_W + Cons_W
        Dim meseW As Double = If(meses.Count > 0, (CW - histGrupoW) / meses.Count, 0)

        Dim rowH As Double = 19.0
        Dim headerHistorico As Double = 10.0
        Dim linhasHistorico As Integer = Math.Max(10, itens.Count)
        ' Reserves the 19 pt heading, at least 10 rows of 10 pt, and the 8 pt gap: 127 pt for 10
        ' groups. This matches AlturaReservadaAbaixoDosItens.
        Garantir(rowH + headerHistorico * linhasHistorico + 8)

        Dim yInicialBloco As Double = _y

        _gfx.DrawRectangle(_corClaraBrush, ML, _y, CW, rowH)
        Texto("HISTÓRICO DE CONSUMO", ML + 3, _y + 2, CW - 3 - 3, FSmallBold, _corBrush)

        Dim histHeads() As String = {"Grandezas", "Leit. Ant.", "Leit. Atual", "Consumo"}
        Dim histWs() As Double = {PV_W, PVAnt_W, PVAtu_W, Cons_W}

        Dim xOff As Double = ML
        For c = 0 To histHeads.Length - 1
            Dim parts() As String = histHeads(c).Split(vbLf)
            Dim altPart As Double = FTiny.Height
            Dim ty As Double = _y + rowH - 3 - (parts.Length * altPart)

            For Each p In parts
                Texto(p, xOff + 1, ty, histWs(c) - 2, FTiny, _corBrush, If(c = 0, 0, 2))
                ty += altPart
            Next

            xOff += histWs(c)
        Next

        For mc = 0 To meses.Count - 1
            Texto(FmtCompCurta(meses(mc)), ML + histGrupoW + (mc * meseW), _y + rowH - FTiny.Height - 3, meseW, FTiny, _corBrush, 1)
        Next

        _y += rowH

        Dim stripe As Integer = 0
        For Each g In itens
            ' When the next row would cross the page bottom, this page's dividers and box are
            ' closed, a new page is started and a "continuação" heading is drawn before the row.
            If _y + headerHistorico > (PH - MB) Then

                DesenharDivisoriasHistorico(yInicialBloco, _y + 2, PV_W, PVAnt_W, PVAtu_W, Cons_W, meses.Count)
                Caixa(ML, yInicialBloco, CW, (_y - yInicialBloco) + 2)

                NovaPagina()
                yInicialBloco = _y

                _gfx.DrawRectangle(_corClaraBrush, ML, _y, CW, rowH)
                Texto("HISTÓRICO DE CONSUMO (CONTINUAÇÃO)", ML + 3, _y + 2,
                      CW - 3 - 3, FSmallBold, _corBrush)
                _y += rowH
            End If

            ' Looks up the group code of this entry by reference, then finds that code's reading
            ' row. Entries from the XML are never in porGrupoCod, so they get no readings.
            dRow = Nothing
            For Each par In porGrupoCod
                If Object.ReferenceEquals(par.Value, g) Then
                    leituraPorGrupo.TryGetValue(par.Key, dRow)
                    Exit For
                End If
            Next

            Dim histVals() As String = {g.Item1, "", "", ""}
            If dRow IsNot Nothing Then
                histVals(1) = FormatarLeitura(CampoLeitura(dRow, "leitura_anterior"), 2)
                histVals(2) = FormatarLeitura(CampoLeitura(dRow, "leitura_atual"), 2)
                histVals(3) = FormatarLeitura(CampoLeitura(dRow, "consumo"), 2)
            End If

            If stripe Mod 2 = 1 Then _gfx.DrawRectangle(_corClaraBrush, ML, _y, CW, headerHistorico)

            xOff = ML
            For jc = 0 To histVals.Length - 1
                Texto(histVals(jc), xOff + 1, _y + 1.5, histWs(jc) - 2, FTiny, XBrushes.Black, If(jc = 0, 0, 2))
                xOff += histWs(jc)
            Next

            For mc = 0 To meses.Count - 1
                Dim valorMes As String = Nothing
                ' A month the group has no value for stays blank. Values are formatted with 2
                ' decimals in pt-BR.
                If g.Item3.TryGetValue(meses(mc), valorMes) Then
                    Texto(FmtN(valorMes, 2), ML + histGrupoW + (mc * meseW) + 1, _y + 1.5, meseW - 2, FTiny, XBrushes.Black, 2)
                End If
            Next
            _y += headerHistorico
            stripe += 1
        Next

        ' Adds empty rows until there are 10, so the box keeps its minimum height. These filler
        ' rows can also trigger a page break.
        For j = stripe To linhasHistorico - 1
            If _y + headerHistorico > (PH - MB) Then

                DesenharDivisoriasHistorico(yInicialBloco, _y + 2, PV_W, PVAnt_W, PVAtu_W, Cons_W, meses.Count)
                Caixa(ML, yInicialBloco, CW, (_y - yInicialBloco) + 2)

                NovaPagina()
                yInicialBloco = _y

                _gfx.DrawRectangle(_corClaraBrush, ML, _y, CW, rowH)
                Texto("HISTÓRICO DE CONSUMO (CONTINUAÇÃO)", ML + 3, _y + 2,
                      CW - 3 - 3, FSmallBold, _corBrush)
                _y += rowH
            End If

            _y += headerHistorico
        Next

        DesenharDivisoriasHistorico(yInicialBloco, _y + 2, PV_W, PVAnt_W, PVAtu_W, Cons_W, meses.Count)
        Caixa(ML, yInicialBloco, CW, (_y - yInicialBloco) + 2)
        _y += 8
    End Sub

    ''' <summary>
    ''' Draws the vertical lines of the history table. Fixed-column lines that would fall on the
    ''' right edge are skipped. The month area is split evenly, which gives the same widths as meseW
    ''' in BlocoHistorico.
    ''' </summary>
    Private Sub DesenharDivisoriasHistorico(yInicial As Double, yFinal As Double,
                                                wNome As Double, wAnt As Double, wAtu As Double,
                                                wCons As Double, quantidadeMeses As Integer)

        Dim x As Double = ML

        For Each w In {wNome, wAnt, wAtu, wCons}
            x += w
            If x < (ML + CW - 0.01) Then
                _gfx.DrawLine(_penClaro, x, yInicial, x, yFinal)
            End If
        Next

        ' A single month needs no inner divider, and zero months would mean dividing by zero, so
        ' both cases are skipped.
        If quantidadeMeses > 1 Then
            Dim wCol As Double = ((ML + CW) - x) / quantidadeMeses

            For i = 1 To quantidadeMeses - 1
                Dim xCol As Double = x + (i * wCol)
                _gfx.DrawLine(_penClaro, xCol, yInicial, xCol, yFinal)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Guesses the quantity type and time slot from keywords in a label, then returns the first
    ''' measurement matching both. "FORA PONTA" or a trailing " FP" means slot 2, and "PONTA" alone
    ''' means slot 1. "DEMANDA REATIVA" is tested before "DEMANDA" so the longer phrase wins. With
    ''' no match it falls back to the element at the given index, or Nothing.
    ''' </summary>
    Private Function LocalizarMedidaParaHistorico(nome As String, medidas As List(Of XElement), indice As Integer) As XElement
        Dim tipo As String = ""
        Dim posto As String = ""
        Dim upper As String = nome.ToUpperInvariant()

        If upper.Contains("FORA PONTA") OrElse upper.EndsWith(" FP") Then posto = "2"
        If upper.Contains("PONTA") AndAlso Not upper.Contains("FORA PONTA") Then posto = "1"

        If upper.Contains("REATIVO EXCEDENTE") Then
            tipo = "02"
        ElseIf upper.Contains("DEMANDA REATIVA") Then
            tipo = "04"
        ElseIf upper.Contains("DEMANDA") Then
            tipo = "03"
        ElseIf upper.Contains("CONSUMO") Then
            tipo = "01"
        End If

        Dim encontrada As XElement = medidas.FirstOrDefault(Function(m) (tipo = "" OrElse Tx(m, "tpGrMed").PadLeft(2, "0"c) = tipo) AndAlso (posto = "" OrElse Tx(m, "cPosTarif") = posto))

        If encontrada IsNot Nothing Then Return encontrada
        If indice >= 0 AndAlso indice < medidas.Count Then Return medidas(indice)
        Return Nothing
    End Function

    ''' <summary>
    ''' Each unit covers a range of group numbers: kWh 1-9, kW 10-11, kvarh 12-13, kvar 14-15.
    ''' Returns the first non-empty constant in that range with 4 decimals. An unknown unit or a
    ''' non-numeric group never matches.
    ''' </summary>
    Private Function ConstantePorUnidade(unidade As String) As String
        If _dtLeituras Is Nothing Then Return ""

        For Each r As DataRow In _dtLeituras.Rows
            If r.RowState = DataRowState.Deleted Then Continue For

            Dim grupo As Integer
            If Not Integer.TryParse(CampoLeitura(r, "grupo"), grupo) Then Continue For

            Dim unidadeGrupo As Boolean = False
            Select Case unidade.ToLowerInvariant()
                Case "kwh"
                    unidadeGrupo = (grupo >= 1 AndAlso grupo <= 9)
                Case "kw"
                    unidadeGrupo = (grupo >= 10 AndAlso grupo <= 11)
                Case "kvarh"
                    unidadeGrupo = (grupo >= 12 AndAlso grupo <= 13)
                Case "kvar"
                    unidadeGrupo = (grupo >= 14 AndAlso grupo <= 15)
            End Select

            If Not unidadeGrupo Then Continue For

            Dim constante As String = CampoLeitura(r, "constante")
            If constante <> "" Then Return FormatarLeitura(constante, 4)
        Next

        Return ""
    End Function

    ''' <summary>
    ''' The first non-empty "perdas" value in the readings table wins. When the table is absent or
    ''' all blank, pPerdaTran from the first gMedida is used. Both are formatted with 2 decimals.
    ''' </summary>
    Private Function PerdasDasLeituras() As String
        If _dtLeituras IsNot Nothing Then
            For Each r As DataRow In _dtLeituras.Rows
                If r.RowState = DataRowState.Deleted Then Continue For
                Dim perdas As String = CampoLeitura(r, "perdas")
                If perdas <> "" Then Return FormatarLeitura(perdas, 2)
            Next
        End If

        Dim gMedida As XElement = _inf.Descendants(NS + "gMedida").FirstOrDefault

        Return FormatarLeitura(Tx(gMedida, "pPerdaTran"), 2)
    End Function

    ''' <summary>
    ''' Tints odd-index rows with an 8 pt band inset 1 pt from both sides, so it stays inside the
    ''' box outline.
    ''' </summary>
    Private Sub LinhaZebrada(x As Double, y As Double, largura As Double, indice As Integer)
        If indice Mod 2 = 1 Then
            _gfx.DrawRectangle(_corClaraBrush, x + 1, y, largura - 2, 8)
        End If
    End Sub

    ''' <summary>
    ''' Sums base and value per tax and rate over all items, applying the same return sign as
    ''' LinhaItem. Rows come out in the order COFINS, ICMS, ICMS ST, PIS, then by ascending rate.
    ''' Rates whose base and value both sum to zero are left out.
    ''' </summary>
    Private Function ObterTributosPorAliquota() As List(Of String())
        Dim acumulado As New Dictionary(Of String, Decimal())(StringComparer.OrdinalIgnoreCase)

        For Each d As XElement In _dets
            Dim imp As XElement = d.Descendants(NS + "imposto").FirstOrDefault
            If imp Is Nothing Then Continue For

            Dim prod As XElement = d.Descendants(NS + "prod").FirstOrDefault
            Dim cProd As String = Tx(prod, "cClass").Trim()
            Dim sinal As Decimal = If(Desc(d, "indDevolucao") = "1" OrElse cProd.StartsWith("590", StringComparison.Ordinal), -1D, 1D)

            ' Visits imposto and everything nested in it. Any element named with the prefix PIS,
            ' COFINS or ICMS counts. An ICMS group is offered to both the normal and the ST
            ' accumulation, and each one is skipped when its value element is missing.
            For Each bloco As XElement In imp.DescendantsAndSelf()
                Dim nomeBloco As String = bloco.Name.LocalName.ToUpperInvariant()
                If nomeBloco = "PIS" OrElse nomeBloco.StartsWith("PIS") Then
                    AcumularTributo(acumulado, bloco, "PIS", "vBC", "pPIS", "vPIS", sinal)
                ElseIf nomeBloco = "COFINS" OrElse nomeBloco.StartsWith("COFINS") Then
                    AcumularTributo(acumulado, bloco, "COFINS", "vBC", "pCOFINS", "vCOFINS", sinal)
                ElseIf nomeBloco.StartsWith("ICMS") Then
                    AcumularTributo(acumulado, bloco, "ICMS", "vBC", "pICMS", "vICMS", sinal)
                    AcumularTributo(acumulado, bloco, "ICMS ST", "vBCST", "pICMSST", "vICMSST", sinal)
                End If
            Next
        Next

        Dim linhas As New List(Of String())
        Dim tributos() As String = {"COFINS", "ICMS", "ICMS ST", "PIS"}

        For Each tributo In tributos
            Dim prefixo As String = tributo & "|"

            ' The prefix includes "|", so the "ICMS|" keys never pick up "ICMS ST|" keys. The rate
            ' part of each key is parsed back with the invariant culture for sorting.
            For Each kv In acumulado.Where(Function(i) i.Key.StartsWith(prefixo, StringComparison.OrdinalIgnoreCase)).OrderBy(Function(i) Decimal.Parse(i.Key.Substring(prefixo.Length), INV))
                Dim aliquota As Decimal = Decimal.Parse(kv.Key.Substring(prefixo.Length), INV)
                If kv.Value(0) = 0D AndAlso kv.Value(1) = 0D Then Continue For

                linhas.Add(New String() {
                    tributo,
                    kv.Value(0).ToString("N2", PT),
                    aliquota.ToString("N2", PT),
                    kv.Value(1).ToString("N2", PT)
                })
            Next
        Next

        Return linhas
    End Function

    ''' <summary>
    ''' The key uses the rate in invariant text without trailing zeros, so 18.00 and 18 merge into
    ''' "ICMS|18". Slot 0 holds the base sum and slot 1 the value sum. Each addend is the absolute
    ''' value times the sign, so return items reduce the totals.
    ''' </summary>
    Private Sub AcumularTributo(acumulado As Dictionary(Of String, Decimal()), bloco As XElement, tipo As String, campoBase As String, campoAliq As String, campoValor As String, sinal As Decimal)
        If bloco.Element(NS + campoValor) Is Nothing Then Return

        Dim aliquota As Decimal = Dec(Tx(bloco, campoAliq))
        Dim chave As String = tipo & "|" & aliquota.ToString("0.############################", INV)

        If Not acumulado.ContainsKey(chave) Then
            acumulado.Add(chave, New Decimal(1) {})
        End If

        acumulado(chave)(0) += Math.Abs(Dec(Tx(bloco, campoBase))) * sinal
        acumulado(chave)(1) += Math.Abs(Dec(Tx(bloco, campoValor))) * sinal
    End Sub

    Private Function ObterRetencoes() As List(Of String())
        ' Colunas que entram no bloco de retenções.
        Dim campos() As String = {"vRetPIS", "vRetCofins", "vRetCSLL", "vIRRF"}
        ' Display names in the same order as the retention fields above. The two arrays are read
        ' by the same index.
        Dim nomes() As String = {"PIS", "COFINS", "CSLL", "IRRF"}
        Dim acumulado(3) As Decimal

        Dim retTot As XElement = If(_tot Is Nothing, Nothing, _tot.Element(NS + "vRetTribTot"))

        ' Fonte padrão: totais de retenção informados no XML. Não soma novamente por item.
        If retTot IsNot Nothing Then
            For i = 0 To campos.Length - 1
                acumulado(i) = Dec(Tx(retTot, campos(i)))
            Next

            ' Fallback: soma de retenções por item, aplicando o sinal de devolução.
        Else
            For Each d As XElement In _dets
                Dim retItem As XElement = d.Descendants(NS + "retTrib").FirstOrDefault
                If retItem Is Nothing Then Continue For

                Dim prod As XElement = d.Descendants(NS + "prod").FirstOrDefault
                Dim sinal As Decimal = If(Tx(prod, "indDevolucao") = "1" OrElse Tx(prod, "cClass").StartsWith("590", StringComparison.Ordinal), -1D, 1D)

                For i = 0 To campos.Length - 1
                    acumulado(i) += Math.Abs(Dec(Tx(retItem, campos(i)))) * sinal
                Next
            Next
        End If

        Dim linhas As New List(Of String())
        For i = 0 To campos.Length - 1
            ' Only non-zero retentions become rows, in the order PIS, COFINS, CSLL, IRRF.
            If acumulado(i) <> 0D Then linhas.Add(New String() {nomes(i), acumulado(i).ToString("N2", PT)})
        Next

        Return linhas
    End Function

    ''' <summary>
    ''' Rows start at 15 pt and take 8 pt each, plus 5 pt of padding, with a 55 pt minimum. Six rows
    ''' give 15 + 48 + 5 = 68. The row count is the larger of tax rows and retention rows.
    ''' </summary>
    Private Function AlturaQuadroTributos() As Double
        Dim qtdeAliq As Integer = ObterTributosPorAliquota().Count
        Dim qtdeRet As Integer = ObterRetencoes().Count
        Return Math.Max(55, 15 + Math.Max(qtdeAliq, qtdeRet) * 8 + 5)
    End Function

    ''' <summary>
    ''' Draws three boxes, or four when there are retentions, side by side with 5 pt gaps. The
    ''' widths come from the weights {2.2, 1.4, 3.05} over 549.28 pt: about 181.72, 115.64 and
    ''' 251.92. With retentions, the tax box is split into 246.92 x 0.62 ≈ 153.09 and x 0.38 ≈
    ''' 93.83, which still ends exactly at the right margin.
    ''' </summary>
    Private Sub BlocoInfoTecnicas()
        Const linha As Double = 8.0
        Const margem As Double = 5.0

        Dim tributos As List(Of String()) = ObterTributosPorAliquota()
        Dim retencoes As List(Of String()) = ObterRetencoes()
        Dim temRet As Boolean = retencoes.Count > 0
        Dim h As Double = Math.Max(55, 15 + Math.Max(tributos.Count, retencoes.Count) * linha + 5)
        Garantir(h + 6)

        Dim y0 As Double = _y
        Dim pesosTopo() As Double = Escala({2.2, 1.4, 3.05}, CW - (margem * 2))
        Dim pesosTrib() As Double
        Dim x0, x1, x2 As Double
        If temRet Then
            Dim larguraTrib As Double = pesosTopo(2) - margem
            pesosTrib = {pesosTopo(0), pesosTopo(1), larguraTrib * 0.62, larguraTrib * 0.38}
        Else
            pesosTrib = pesosTopo
        End If
        x0 = ML
        x1 = x0 + pesosTrib(0) + margem
        x2 = x1 + pesosTrib(1) + margem

        Caixa(x0, y0, pesosTrib(0), h)
        Texto("Informações Técnicas", x0 + 4, y0 + 3, pesosTrib(0) * 0.69, FSmallBold, _corBrush)
        Dim medidor As String = Desc(_med, "idMedidor")
        ' The meter number comes from gMed first and otherwise from anywhere under infNF3e.
        If medidor = "" Then medidor = Desc(_inf, "idMedidor")
        Dim infHeads() As String = {"Número Medidor", "Constante kWh", "Constante kW", "Perdas Transformador (%)"}
        Dim infValores() As String = {medidor, ConstantePorUnidade("kwh"), ConstantePorUnidade("kw"), PerdasDasLeituras()}

        For i = 0 To infHeads.Length - 1
            Dim yRow As Double = y0 + 15 + (i * linha)
            LinhaZebrada(x0, yRow, pesosTrib(0), i)
            Texto(infHeads(i), x0 + 4, yRow + 1, pesosTrib(0) * 0.69 - 5, FTiny)
            Texto(infValores(i), x0 + pesosTrib(0) * 0.7, yRow + 1, pesosTrib(0) * 0.26, FTiny, XBrushes.Black, 2)
        Next

        Caixa(x1, y0, pesosTrib(1), h)
        Texto("Grandezas Contratadas", x1 + 4, y0 + 3, pesosTrib(1) - 8, FSmallBold, _corBrush)

        Dim grandezas As List(Of XElement) = _inf.Descendants(NS + "gGrContrat").ToList()
        ' At most four contracted quantities are shown. Four 8 pt rows from y0 + 14 end at y0 +
        ' 46, inside the 55 pt minimum height.
        For i = 0 To Math.Min(grandezas.Count, 4) - 1
            Dim g As XElement = grandezas(i)
            Dim yRow As Double = y0 + 14 + (i * linha)
            LinhaZebrada(x1, yRow, pesosTrib(1), i)
            ' Accepts either element name for the contract type and uses the first non-blank code.
            Dim contratadaLinha As String = NomeGrandezaContratada(Tx(g, "tpGrContrat"), Tx(g, "tpGrContr"))
            Dim postoContratadaLinha As String = NomePosto(Tx(g, "tpPosTar"))
            If postoContratadaLinha <> "" Then contratadaLinha &= " " & postoContratadaLinha
            Texto(contratadaLinha, x1 + 4, yRow + 1, pesosTrib(1) * 0.65 - 3, FTiny)
            Texto(FmtN(Tx(g, "qUnidContrat"), 0), x1 + pesosTrib(1) * 0.65, yRow + 1, pesosTrib(1) * 0.31, FTiny, XBrushes.Black, 2)
        Next

        Caixa(x2, y0, pesosTrib(2), h)
        ' The four tax columns share the box width less 8 pt, in the weights {1.0, 1.5, 0.95,
        ' 1.25}.
        Dim larguras() As Double = Escala({1.0, 1.5, 0.95, 1.25}, pesosTrib(2) - 8.0)
        Dim heads() As String = {"Tributos", "Base (R$)", "Alíq. (%)", "Valor (R$)"}

        Dim xOff As Double = x2 + 4
        For c = 0 To 3
            Texto(heads(c), xOff, y0 + 3, larguras(c), FSmallBold, _corBrush, If(c = 0, 0, 2))
            xOff += larguras(c)
        Next

        For i = 0 To tributos.Count - 1
            Dim yRow As Double = y0 + 15 + (i * linha)
            LinhaZebrada(x2, yRow, pesosTrib(2), i)
            Dim vals() As String = tributos(i)
            xOff = x2 + 4

            For c = 0 To 3
                Texto(vals(c), xOff, yRow + 1, larguras(c) - 2, FTiny, XBrushes.Black, If(c = 0, 0, 2))
                xOff += larguras(c)
            Next
        Next

        If temRet Then
            Dim xRet As Double = x2 + pesosTrib(2) + margem
            Dim wRet As Double = pesosTrib(3)
            Caixa(xRet, y0, wRet, h)
            Texto("Retenções", xRet + 4, y0 + 3, wRet * 0.47, FSmallBold, _corBrush)
            Texto("Valor (R$)", xRet + wRet * 0.47, y0 + 3, wRet * 0.49, FSmallBold, _corBrush, 2)

            For i = 0 To retencoes.Count - 1
                Dim yRow As Double = y0 + 15 + (i * linha)
                LinhaZebrada(xRet, yRow, wRet, i)
                Texto(retencoes(i)(0), xRet + 4, yRow + 1, wRet * 0.43, FTiny)
                Texto(retencoes(i)(1), xRet + wRet * 0.47, yRow + 1, wRet * 0.49, FTiny, XBrushes.Black, 2)
            Next
        End If

        _y = y0 + h + 6
    End Sub

    ''' <summary>
    ''' Codes 1-5 get names. Any other code is shown as it is.
    ''' </summary>
    Private Function NomeBandeira(cod As String) As String
        Select Case cod
            Case "1"
                Return "Verde"
            Case "2"
                Return "Amarela"
            Case "3"
                Return "Vermelha patamar 1"
            Case "4"
                Return "Vermelha patamar 2"
            Case "5"
                Return "Escassez Hídrica"
            Case Else
                Return cod
        End Select
    End Function

    ''' <summary>
    ''' Returns "" unless both dates parse. The inclusive flag adds 1, so day 1 to day 10 gives 10
    ''' instead of 9.
    ''' </summary>
    Private Function DiasEntre(ini As String, fim As String, inclusivo As Boolean) As String
        Dim dIni As Date
        Dim dFim As Date
        If Not TryData(ini, dIni) OrElse Not TryData(fim, dFim) Then Return ""

        Return (CInt((dFim - dIni).TotalDays) + If(inclusivo, 1, 0)).ToString()
    End Function

    Private Function NomePosto(cod As String) As String
        Select Case cod
            Case "1"
                Return "Ponta"
            Case "2"
                Return "Fora Ponta"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Uses the first non-blank code among the arguments. Unknown or missing codes read "Contrato".
    ''' </summary>
    Private Function NomeGrandezaContratada(ParamArray codigos() As String) As String
        Select Case codigos.FirstOrDefault(Function(c) Not String.IsNullOrWhiteSpace(c))
            Case "1"
                Return "Demanda"
            Case "2"
                Return "MUSD"
            Case "3"
                Return "Reserva"
            Case "4"
                Return "Energia"
            Case Else
                Return "Contrato"
        End Select
    End Function

    ''' <summary>
    ''' "KWH" only when the first non-blank code is "4"; anything else, including no code, gives
    ''' "KW".
    ''' </summary>
    Private Function UnidadeContratada(ParamArray codigos() As String) As String
        Return If(codigos.FirstOrDefault(Function(c) Not String.IsNullOrWhiteSpace(c)) = "4", "KWH", "KW")
    End Function

    ''' <summary>
    ''' Finds the first item whose upper-cased description contains "DEMANDA" and matches the time
    ''' slot. Slot "1" needs "PONTA" without "FORA PONTA"; any other slot needs "FORA PONTA".
    ''' Returns its billed quantity with no decimals plus " KW", or "" when no item matches.
    ''' </summary>
    Private Function ValorDemandaFaturada(posto As String) As String
        Dim det As XElement = _dets.FirstOrDefault(
            Function(el)
                Dim d As XElement = el.Descendants(NS + "prod").FirstOrDefault
                If d Is Nothing Then Return False

                Dim xProd As String = Tx(d, "xProd").ToUpperInvariant()
                If Not xProd.Contains("DEMANDA") Then Return False

                If posto = "1" Then
                    Return xProd.Contains("PONTA") AndAlso Not xProd.Contains("FORA PONTA")

                Else
                    Return xProd.Contains("FORA PONTA")
                End If
            End Function)

        If det Is Nothing Then Return ""

        Return FmtN(Tx(det, "detItem", "prod", "qFaturada"), 0) & " KW"
    End Function

    Private Sub BlocoMensagens()
        ' The box is at least 58 pt and grows with the wrapped text. The block uses h + 4 + 16
        ' pt; reserving h + 22 keeps it whole.
        Dim h As Double = Math.Max(58, 16 + Quebrar(Desc(_inf, "infCpl"), FSmall, 547.28).Count * FSmall.Height)
        Garantir(h + 22)

        Dim y0 As Double = _y
        Caixa(ML, y0, CW, h)
        Texto("Mensagens:", 24, y0 + 3, 100, FSmallBold, _corBrush)

        ' Same width of 547.28 (CW - 12) as the height calculation, so the drawn lines match the
        ' counted ones. The text starts at x 24, which is ML + 6.
        Paragrafo(Desc(_inf, "infCpl"), 24, y0 + 13, 547.28, FSmall)

        _y = y0 + h + 4
        ' Fixed late-payment notice in the tiny font across the full width, below the box. The 16
        ' pt added after it is the space that the Garantir above already counted.
        Paragrafo("EM CASO DE PAGAMENTO EM ATRASO: Multa de 2% + Correção Monetária pelo IPCA (pro rata die) + Juros de Mora 1% ao mês (pro rata die) a serem cobrados em fatura posterior", ML, _y, CW, FTiny, _corBrush)
        _y += 16
    End Sub

    ''' <summary>
    ''' Sums PIS, COFINS and ICMS bases and values over all items, with no return sign, and shows
    ''' the rate as value / base x 100. A base of 100 with a value of 1.65 shows "1,65". The rate is
    ''' blank when the base is not positive.
    ''' </summary>
    Private Sub BlocoTributos()
        Garantir(56)

        Dim basePIS As Decimal = SomaImposto("PIS", "vBC")
        Dim ipiPIS As Decimal = SomaImposto("PIS", "vPIS")
        Dim baseCOF As Decimal = SomaImposto("COFINS", "vBC")
        Dim ipiCOF As Decimal = SomaImposto("COFINS", "vCOFINS")
        Dim baseICMS As Decimal = SomaImposto("ICMS", "vBC")
        Dim ipiICMS As Decimal = SomaImposto("ICMS", "vICMS")

        Dim y0 As Double = _y
        Dim w As Double = 300
        Dim h As Double = 46
        Caixa(ML, y0, w, h)

        Dim larguras() As Double = Escala({1.0, 1.6, 1.0, 1.2}, w - 10)
        Dim cabecalhos() As String = {"Tributos", "Base de Cálculo (R$)", "Alíquota (%)", "Valor (R$)"}
        Dim xOff As Double = ML + 5
        For c = 0 To 3
            Texto(cabecalhos(c), xOff, y0 + 4, larguras(c), FSmallBold, _corBrush, If(c = 0, 0, 1))
            xOff += larguras(c)
        Next

        Dim tribTipos() As String = {"PIS", "COFINS", "ICMS"}
        Dim tribBases() As Decimal = {basePIS, baseCOF, baseICMS}
        Dim tribVals() As Decimal = {ipiPIS, ipiCOF, ipiICMS}

        For i = 0 To 2
            Dim yRow As Double = y0 + 15 + (i * 9)
            xOff = ML + 5

            Dim aliq As String = If(tribBases(i) > 0, (tribVals(i) / tribBases(i) * 100).ToString("N2", PT), "")
            Dim vals() As String = {tribTipos(i), tribBases(i).ToString("N2", PT), aliq, tribVals(i).ToString("N2", PT)}

            For c = 0 To 3
                Texto(vals(c), xOff, yRow, larguras(c), FSmall, XBrushes.Black, If(c = 0, 0, 1))
                xOff += larguras(c)
            Next
        Next

        _y = y0 + h + 6
    End Sub

    ''' <summary>
    ''' ICMS is read from the first ICMS-prefixed child of imposto; the other taxes from the element
    ''' with exactly that name. A missing group or field adds 0 through Dec("").
    ''' </summary>
    Private Function SomaImposto(grupo As String, campo As String) As Decimal
        Dim total As Decimal = 0
        For Each d As XElement In _dets
            Dim imp As XElement = d.Descendants(NS + "imposto").FirstOrDefault
            If imp Is Nothing Then Continue For

            Dim el As XElement
            If grupo = "ICMS" Then
                el = imp.Elements().FirstOrDefault(Function(e) e.Name.LocalName.StartsWith("ICMS"))
            Else
                el = imp.Element(NS + grupo)
            End If

            total += Dec(Tx(el, campo))
        Next
        Return total
    End Function

    ''' <summary>
    ''' After Garantir(85), _y is at most 819.89 - 85 = 734.89, so y0 is always 734.89. The slip
    ''' therefore sits at the bottom of whatever page it lands on, and _y ends at 819.89.
    ''' </summary>
    Private Sub BlocoBoleto()
        Garantir(85)
        Dim y0 As Double = Math.Max(_y, 734.89)
        Dim x0 As Double = ML
        ' Right edge of the content, 577.28 = ML + CW. The dashed cut line runs from ML to it.
        Dim w As Double = 577.28
        Dim qrW As Double = 73
        ' Payer and table area width: 559.28 - 73 - 5 = 481.28. The PIX column takes the rest on
        ' the right.
        Dim pagadorW As Double = CW - qrW - 5.0
        Dim fSmall As New XFont("Arial", 4.8, XFontStyle.Regular)
        Dim fTiny As New XFont("Arial", 5.0, XFontStyle.Bold)
        Dim fBold As New XFont("Arial", 6.2, XFontStyle.Bold)
        Dim penCinza As New XPen(XColors.Gray, 0.4)
        Dim penPontilhada As New XPen(XColors.Black, 0.55) With {.DashStyle = XDashStyle.Dash}

        _gfx.DrawLine(penPontilhada, x0, y0, w, y0)

        Dim codBarras As String = SomenteDigitos(Tx(_fat, "codBarras"))
        Dim cb44 As String = CodigoBarras44(codBarras)
        ' A typed line already given with 47 or 48 digits is only regrouped. Otherwise a line is
        ' built from the 44-digit bar code, or left "" when there is none.
        Dim linhaDigitavel As String = If(codBarras.Length = 47 OrElse codBarras.Length = 48, FormatarLinhaDigitavel(codBarras), LinhaDigitavelSegura(cb44))
        ' The PIX text comes from the billing group first and otherwise from anywhere under
        ' infNF3e.
        Dim qrUrl As String = Desc(_fat, "urlQRCodePIX")
        If qrUrl = "" Then qrUrl = Desc(_inf, "urlQRCodePIX")

        Dim beneficiarioBoxH As Double = 42
        Dim bancoW As Double = 175

        Texto("Beneficiário: " & Tx(_emit, "xNome"), x0 + 2, y0 + 2, bancoW - 4, fTiny)
        Texto("CNPJ: " & MascCnpj(Tx(_emit, "CNPJ")), x0 + 2, y0 + 10, bancoW - 4, fSmall)

        _gfx.DrawLine(penCinza, x0 + bancoW, y0 + 1, x0 + bancoW, y0 + 21)
        Texto("BANCO", x0 + bancoW + 2, y0 + 2, beneficiarioBoxH - 4, fSmall, XBrushes.Black, 1)
        ' The bank field shows the first three bar code digits, only for a 44-digit code that does
        ' not start with "8".
        Texto(If(cb44.Length = 44 AndAlso Not cb44.StartsWith("8"), cb44.Substring(0, 3), ""), x0 + bancoW + 2, y0 + 10, beneficiarioBoxH - 4, fTiny, XBrushes.Black, 1)

        _gfx.DrawLine(penCinza, x0 + bancoW + beneficiarioBoxH, y0 + 1, x0 + bancoW + beneficiarioBoxH, y0 + 21)
        Texto("PAGÁVEL CONFORME INSTRUÇÕES DA FATURA", x0 + bancoW + beneficiarioBoxH + 3, y0 + 2, pagadorW - bancoW - beneficiarioBoxH - 5, fSmall)
        Texto(If(linhaDigitavel <> "", linhaDigitavel, "Linha digitável não informada"), x0 + bancoW + beneficiarioBoxH + 3, y0 + 10, pagadorW - bancoW - beneficiarioBoxH - 5, fBold)

        _gfx.DrawLine(penCinza, x0, y0 + MB, x0 + pagadorW, y0 + MB)

        Texto("Pagador: " & Tx(_dest, "xNome"), x0 + 2, y0 + 24, pagadorW - 4, fTiny)
        Texto("CPF/CNPJ: " & If(Tx(_dest, "CNPJ") <> "", Tx(_dest, "CNPJ"), Tx(_dest, "CPF")), x0 + 2, y0 + 32, pagadorW - 4, fSmall)

        Dim enderDest As XElement = If(_dest Is Nothing, Nothing, _dest.Element(NS + "enderDest"))
        Dim enderecoPagador As String = Tx(enderDest, "xLgr") & " " & Tx(enderDest, "nro") & " - " & Tx(enderDest, "xBairro") & " - " & Tx(enderDest, "xMun")
        Texto(enderecoPagador.Trim(), x0 + 2, y0 + 39, pagadorW - 4, fSmall)

        Dim tabY As Double = y0 + 48
        Dim tabH As Double = 17
        Dim heads() As String = {"DATA DOCUMENTO", "Nº FATURA", "UNIDADE CONSUMIDORA", "REFERÊNCIA", "VENCIMENTO", "TOTAL A PAGAR (R$)"}
        Dim vals() As String = {FmtData(Tx(_ide, "dhEmi")), Tx(_ide, "nNF"), Tx(_ac, "idAcesso"), FmtComp(Tx(_fat, "CompetFat")), FmtData(Tx(_fat, "dVencFat")), FmtN(Tx(_tot, "vNF"), 2)}
        Dim pesosColBoleto() As Double = {73, 72, 101, 68, 69, 90}
        ' The six weights sum to 473 and are scaled to the 481.28 pt payer width.
        Dim colBoleto() As Double = Escala(pesosColBoleto, pagadorW)
        Dim xOff As Double = x0
        _gfx.DrawLine(penCinza, x0, tabY, x0 + pagadorW, tabY)

        For c = 0 To heads.Length - 1
            If c > 0 Then _gfx.DrawLine(penCinza, xOff, tabY, xOff, tabY + tabH)

            Texto(heads(c), xOff + 1, tabY + 1, colBoleto(c) - 2, fSmall, XBrushes.Black, 1)
            Texto(vals(c), xOff + 1, tabY + 9, colBoleto(c) - 2, fTiny, XBrushes.Black, 1)
            xOff += colBoleto(c)
        Next
        _gfx.DrawLine(penCinza, x0, tabY + tabH, x0 + pagadorW, tabY + tabH)

        If cb44.Length = 44 Then
            ' The bar code is drawn 68 pt in from each side of the payer area: 481.28 - 136 =
            ' 345.28 pt wide and 20 pt tall.
            DesenharItf(cb44, x0 + 68, y0 + 67, pagadorW - 136, 20)
        Else
            Texto("Código de barras indisponível ou formato inválido", x0 + 2, y0 + 70, pagadorW - 4, fSmall)
        End If

        ' The PIX column starts at 577.28 - 73 + 5 = 509.28.
        Dim pixX As Double = w - qrW + 5
        Dim pixTitleY As Double = y0 + 2
        Texto("PAGUE COM PIX", pixX, pixTitleY, qrW - 5, fTiny, XBrushes.Black, 1)
        If qrUrl <> "" Then
            DesenharQr(qrUrl, pixX + 6, y0 + 12, 58)
        Else
            Texto("PIX não informado", pixX, y0 + 37, qrW - 4, fSmall, XBrushes.Gray, 1)
        End If

        _y = y0 + 85
    End Sub

    ''' <summary>
    ''' A 48-digit input starting with "8" becomes four space-separated groups of 12. A 47-digit
    ''' input not starting with "8" is grouped 5.5 5.6 5.6 1 14. Any other input returns its digits
    ''' unchanged.
    ''' </summary>
    Private Shared Function FormatarLinhaDigitavel(valor As String) As String
        Dim dig As String = SomenteDigitos(valor)
        If dig.Length = 48 AndAlso dig.StartsWith("8") Then Return String.Join(" ", Enumerable.Range(0, 4).Select(Function(i) dig.Substring(i * 12, 12)))
        If dig.Length = 47 AndAlso Not dig.StartsWith("8") Then Return dig.Substring(0, 5) & "." & dig.Substring(5, 5) & " " & dig.Substring(10, 5) & "." & dig.Substring(15, 6) & " " & dig.Substring(21, 5) & "." & dig.Substring(26, 6) & " " & dig.Substring(32, 1) & " " & dig.Substring(33, 14)
        Return dig
    End Function

    ''' <summary>
    ''' Keeps only the ASCII digits 0-9. Null or blank input gives "".
    ''' </summary>
    Private Shared Function SomenteDigitos(valor As String) As String
        If String.IsNullOrWhiteSpace(valor) Then Return ""

        Return New String(valor.Where(Function(c) c >= "0"c AndAlso c <= "9"c).ToArray())
    End Function

    ''' <summary>
    ''' A 44-digit input is returned as it is. A 48-digit input starting with "8" drops the 12th
    ''' digit of each 12-digit block. A 47-digit input is rearranged: first 4 digits, the digit at
    ''' 32, the 14 digits from 33, then the rest of the three fields without their last digits
    ''' (positions 9, 20 and 31). Every other length gives "".
    ''' </summary>
    Private Shared Function CodigoBarras44(entrada As String) As String
        Dim dig As String = SomenteDigitos(entrada)
        If dig.Length = 44 Then Return dig

        If dig.Length = 48 AndAlso dig.StartsWith("8") Then
            Dim codigo As String = ""

            For i = 0 To 3
                codigo &= dig.Substring(i * 12, 11)
            Next

            Return codigo
        End If

        If dig.Length = 47 AndAlso Not dig.StartsWith("8") Then
            Dim bloco1 As String = dig.Substring(0, 9)
            Dim bloco2 As String = dig.Substring(10, 10)
            Dim bloco3 As String = dig.Substring(21, 10)
            Dim dv As String = dig.Substring(32, 1)
            Dim restante As String = dig.Substring(33, 14)

            Return bloco1.Substring(0, 4) & dv & restante & bloco1.Substring(4, 5) & bloco2 & bloco3
        End If

        Return ""
    End Function

    ''' <summary>
    ''' For a 44-digit code starting with "8", the third digit chooses the check rule: 6 or 7 uses
    ''' Mod10, 8 or 9 uses Mod11Arrecadacao, anything else returns "". Each of the four 11-digit
    ''' blocks gets its own check digit. Codes not starting with "8" go to LinhaDigitavel.
    ''' </summary>
    Private Function LinhaDigitavelSegura(cb As String) As String
        If cb.Length <> 44 Then
            Return ""
        End If

        If cb.StartsWith("8") Then
            Dim marca As Char = cb(2)
            If "67".IndexOf(marca) < 0 AndAlso "89".IndexOf(marca) < 0 Then Return ""

            Dim partes As New List(Of String)
            For i = 0 To 3
                Dim bloco As String = cb.Substring(i * 11, 11)
                Dim dv As String = If("67".IndexOf(marca) >= 0, Mod10(bloco), Mod11Arrecadacao(bloco))
                partes.Add(bloco & dv)
            Next

            Return String.Join(" ", partes)

        End If

        Return LinhaDigitavel(cb)
    End Function

    ''' <summary>
    ''' Weights 2 to 9 repeat from the rightmost digit. A remainder of 0 or 1 gives "0"; otherwise
    ''' the result is 11 minus the remainder. For "123": 3x2 + 2x3 + 1x4 = 16, 16 mod 11 = 5, giving
    ''' "6".
    ''' </summary>
    Private Function Mod11Arrecadacao(parte As String) As String
        Dim soma As Integer = 0
        Dim mult As Integer = 2

        For i As Integer = parte.Length - 1 To 0 Step -1
            soma += Integer.Parse(parte(i).ToString(), System.Globalization.CultureInfo.InvariantCulture) * mult

            mult += 1

            If mult > 9 Then
                mult = 2
            End If
        Next

        Dim resto As Integer = soma Mod 11

        Select Case resto
            Case 0, 1
                Return "0"
            Case Else
                Return (11 - resto).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End Select
    End Function

    ''' <summary>
    ''' Builds the bar code as a 1716 x 100 bitmap, 4 pixels per unit across 429 units, then
    ''' stretches it into the given box. Inputs that are not exactly 44 ASCII digits draw nothing.
    ''' </summary>
    Private Sub DesenharItf(digitos As String, x As Double, y As Double, largura As Double, altura As Double)
        If String.IsNullOrEmpty(digitos) OrElse digitos.Length <> 44 OrElse digitos.Any(Function(c) c < "0"c OrElse c > "9"c) Then Return

        Dim renderWidth As Integer = 429 * 4
        Using resultImage As New Bitmap(renderWidth, 100, Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(resultImage)
                g.Clear(Color.White)
                g.SmoothingMode = Drawing2D.SmoothingMode.None
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                ' The first 12 units are left white. The lambda fills a bar at currentX without
                ' moving it; the code after each call adds the bar width and the following space.
                Dim currentX As Integer = 12

                Dim desenharBarra = Sub(espessura As Integer)
                                        g.FillRectangle(Brushes.Black, currentX * 4, 0, espessura * 4, 100)
                                    End Sub

                '4 Start
                desenharBarra(1)
                ' Two narrow bars, each followed by a narrow space, take 4 units.
                currentX += 2
                desenharBarra(1)
                currentX += 2

                ' Digits are taken in pairs: the first digit's pattern sets the five bar widths
                ' and the second's the five space widths. Each pattern holds two wide and three
                ' narrow elements, so a pair takes 18 units and 22 pairs take 396.
                For i = 0 To digitos.Length - 2 Step 2
                    ' AscW minus 48 turns the characters '0' to '9' into indexes 0 to 9. The guard
                    ' above rules out any other character.
                    Dim barPat As String = ItfPat(AscW(digitos(i)) - 48)
                    Dim spacePat As String = ItfPat(AscW(digitos(i + 1)) - 48)

                    For j = 0 To 4
                        Dim barW As Integer = If(barPat(j) = "w"c, 3, 1)
                        Dim spaceW As Integer = If(spacePat(j) = "w"c, 3, 1)
                        desenharBarra(barW)
                        currentX += barW + spaceW
                    Next
                Next

                '3 End
                desenharBarra(3)
                ' Ends with a wide bar, a narrow space and a narrow bar. The code ends at unit 12
                ' + 4 + 396 + 5 = 417, leaving the same 12 white units on the right.
                currentX += 4
                desenharBarra(1)
            End Using

            Using ms As New MemoryStream()
                resultImage.Save(ms, Imaging.ImageFormat.Png)
                ms.Position = 0

                Using bitmapImage As XImage = XImage.FromStream(ms)
                    _gfx.DrawImage(bitmapImage, x, y, largura, altura)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Encodes the text with zero margin and error correction level M. The code adds a 4-module
    ''' white border, paints each module as 8 x 8 pixels and scales the image to a tam x tam square.
    ''' A 25-module matrix becomes 33 modules, or 264 pixels.
    ''' </summary>
    Private Sub DesenharQr(texto As String, x As Double, y As Double, tam As Double)
        If String.IsNullOrWhiteSpace(texto) Then Return

        Dim writer As New ZXing.QrCode.QRCodeWriter()
        Dim hints As New Dictionary(Of ZXing.EncodeHintType, Object) From {
            {ZXing.EncodeHintType.MARGIN, 0},
            {ZXing.EncodeHintType.ERROR_CORRECTION, ZXing.QrCode.Internal.ErrorCorrectionLevel.M}}

        Dim matriz As ZXing.Common.BitMatrix =
            writer.encode(texto, ZXing.BarcodeFormat.QR_CODE, 0, 0, hints)

        Dim MARGEM_EM_MODULOS As Integer = 4
        Dim escalaPixel As Integer = 8
        Dim tamanhoLado As Integer = matriz.Width + (MARGEM_EM_MODULOS * 2)
        Dim tamanhoPx As Integer = tamanhoLado * escalaPixel

        Using bmp As New Bitmap(tamanhoPx, tamanhoPx, Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.SmoothingMode = Drawing2D.SmoothingMode.None

                For r = 0 To matriz.Height - 1
                    Dim c As Integer = 0

                    ' Each run of dark cells in a row is filled as one rectangle, not one square
                    ' per cell. The inner loop leaves c on the first light cell after the run.
                    While c < matriz.Width
                        If Not matriz(c, r) Then
                            c += 1
                            Continue While
                        End If

                        Dim inicio As Integer = c

                        While c < matriz.Width AndAlso matriz(c, r)
                            c += 1
                        End While

                        g.FillRectangle(Brushes.Black,
                                        (inicio + MARGEM_EM_MODULOS) * escalaPixel,
                                        (r + MARGEM_EM_MODULOS) * escalaPixel,
                                        (c - inicio) * escalaPixel,
                                        escalaPixel)
                    End While
                Next
            End Using

            Using ms As New MemoryStream()
                bmp.Save(ms, Imaging.ImageFormat.Png)
                ms.Position = 0

                Using img As XImage = XImage.FromStream(ms)
                    _gfx.DrawImage(img, x, y, tam, tam)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Maps the access codes to labels and joins voltage group, class, subclass, modality and phase
    ''' with " - ", skipping blanks. The access type always follows in parentheses. Codes 07, 06,
    ''' 01, 01, 1 and 1 give "B1 - Residencial - Residencial - Convencional Monômia - Monofásico
    ''' (Cativo) ".
    ''' </summary>
    Private Function Classificacao() As String
        Dim subgrupo As String = ""
        Dim classe As String = ""
        Dim subclasse As String = ""
        Dim fase As String = ""
        Dim consumo As String = ""
        Dim modalidade As String = ""

        Select Case Tx(_ac, "tpAcesso")
            Case "0"
                subgrupo = "Gerador"
            Case "1"
                subgrupo = "Cativo"
            Case "2"
                subgrupo = "Livre"
            Case "3"
                subgrupo = "Parcialmente Livre"
            Case "4"
                subgrupo = "Consumidor Especial"
            Case "5"
                subgrupo = "Parcialmente Especial"
            Case "6"
                subgrupo = "Comunhão"
            Case "7"
                subgrupo = "Suprimento"
            Case "8"
                subgrupo = "Distribuidora"
        End Select

        ' Padded to two characters, so "6" and "06" match the same case. tpAcesso and tpFase are
        ' compared without padding.
        Select Case Tx(_ac, "tpClasse").PadLeft(2, "0"c)
            Case "01"
                classe = "Comercial"
            Case "02"
                classe = "Consumo Próprio"
            Case "03"
                classe = "Iluminação Pública"
            Case "04"
                classe = "Industrial"
            Case "05"
                classe = "Poder Público"
            Case "06"
                classe = "Residencial"
            Case "07"
                classe = "Rural"
            Case "08"
                classe = "Serviço Público"
        End Select

        Select Case Tx(_ac, "tpSubClasse").PadLeft(2, "0"c)
            Case "01"
                subclasse = "Residencial"
            Case "02"
                subclasse = "Residencial baixa renda"
            Case "03"
                subclasse = "Residencial baixa renda indígena"
            Case "04"
                subclasse = "Residencial baixa renda quilombola"
            Case "05"
                subclasse = "Residencial baixa renda benefício de prestação continuada da assistência social"
            Case "06"
                subclasse = "Residencial baixa renda multifamiliar"
            Case "07"
                subclasse = "Comercial"
            Case "08"
                subclasse = "Serviços de transporte, exceto tração elétrica"
            Case "09"
                subclasse = "Serviços de comunicação e telecomunicação"
            Case "10"
                subclasse = "Associação e entidades filantrópicas"
            Case "11"
                subclasse = "Templos religiosos"
            Case "12"
                subclasse = "Administração condominial: iluminação e instalações de uso comum de prédio ou conjunto de edificações"
            Case "13"
                subclasse = "Iluminação em rodovias solicitada por quem detenha concessão ou autorização para administração em rodovias"
            Case "14"
                subclasse = "Semáforos, radares e câmeras de monitoramento de trânsito, solicitados por quem detenha concessão ou autorização para controle de trânsito"
            Case "15"
                subclasse = "Outros serviços e outras atividades da classe comercial"
            Case "16"
                subclasse = "Agropecuária rural"
            Case "17"
                subclasse = "Agropecuária urbana"
            Case "18"
                subclasse = "Residencial rural"
            Case "19"
                subclasse = "Cooperativa de eletrificação rural"
            Case "20"
                subclasse = "Agroindustrial"
            Case "21"
                subclasse = "Serviço público de irrigação rural"
            Case "22"
                subclasse = "Escola agrotécnica"
            Case "23"
                subclasse = "Aquicultura"
            Case "24"
                subclasse = "Poder Público Federal"
            Case "25"
                subclasse = "Poder Público Estadual ou Distrital"
            Case "26"
                subclasse = "Poder Público Municipal"
            Case "27"
                subclasse = "Tração Elétrica"
            Case "28"
                subclasse = "Água esgoto ou saneamento"
            Case "99"
                subclasse = "Outros"
        End Select

        Select Case Tx(_ac, "tpFase")
            Case "1"
                fase = "Monofásico"
            Case "2"
                fase = "Bifásico"
            Case "3"
                fase = "Trifásico"
        End Select

        Select Case Tx(_ac, "tpGrpTensao").PadLeft(2, "0"c)
            Case "01"
                consumo = "A1"
            Case "02"
                consumo = "A2"
            Case "03"
                consumo = "A3"
            Case "04"
                consumo = "A3a"
            Case "05"
                consumo = "A4"
            Case "06"
                consumo = "AS"
            Case "07"
                consumo = "B1"
            Case "08"
                consumo = "B1"
            Case "09"
                consumo = "B2"
            Case "10"
                consumo = "B2"
            Case "11"
                consumo = "B2"
            Case "12"
                consumo = "B3"
            Case "13"
                consumo = "B4a"
            Case "14"
                consumo = "B4b"
        End Select

        Select Case Tx(_ac, "tpModTar").PadLeft(2, "0"c)
            Case "01"
                modalidade = "Convencional Monômia"
            Case "02"
                modalidade = "Convencional Binômia"
            Case "03"
                modalidade = "Horária Azul"
            Case "04"
                modalidade = "Horária Azul APE"
            Case "05"
                modalidade = "Horária Verde"
            Case "06"
                modalidade = "Horária Verde APE"
            Case "07"
                modalidade = "Horária Branca"
            Case "08"
                modalidade = "Pré-pagamento"
            Case "09"
                modalidade = "Geração"
            Case "10"
                modalidade = "Distribuição"
        End Select

        Dim linha As New List(Of String)
        If consumo <> "" Then linha.Add(consumo)
        If classe <> "" Then linha.Add(classe)
        If subclasse <> "" Then linha.Add(subclasse)
        If modalidade <> "" Then linha.Add(modalidade)
        If fase <> "" Then linha.Add(fase)

        Return String.Join(" - ", linha) & String.Format(" ({0}) ", subgrupo)

    End Function


    ''' <summary>
    ''' Codes are compared as they are, without padding. An unknown type leaves the name empty, so a
    ''' known time slot is returned with a leading space.
    ''' </summary>
    Private Function NomeGrandeza(m As XElement) As String
        Dim nome As String
        Select Case Tx(m, "tpGrMed")
            Case "01"
                nome = "Demanda"
            Case "02"
                nome = "Demanda Reativa"
            Case "03"
                nome = "Energia Ativa"
            Case "04"
                nome = "Energia Ativa Injetada"
            Case "05"
                nome = "Energia Reativa"
            Case Else
                nome = ""
        End Select

        Select Case Tx(m, "cPosTarif")
            Case "0"
                nome &= " Único/Não se aplica"
            Case "1"
                nome &= " Ponta"
            Case "2"
                nome &= " Fora Ponta"
            Case "3"
                nome &= " Intermediário"
            Case "4"
                nome &= " Ponta Reservado"
            Case "5"
                nome &= " Fora Ponta Reservado"
            Case "6"
                nome &= " Intermediário Reservado"
            Case "7"
                nome &= " Reservado"
        End Select

        Return nome
    End Function

    ''' <summary>
    ''' Only codes 1-4 get a unit. "" also makes LinhaItem leave the tariff column blank.
    ''' </summary>
    Private Function UnidadeMed(cod As String) As String
        Select Case cod
            Case "1"
                Return "kW"
            Case "2"
                Return "kWh"
            Case "3"
                Return "kVAr"
            Case "4"
                Return "kVArh"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverses the 47-digit branch of CodigoBarras44. Field 1 is digits 0-3 plus 19-23; fields 2
    ''' and 3 are digits 24-33 and 34-43. Each field gets a Mod10 digit and is shown as 5.5 or 5.6,
    ''' followed by digit 4 and digits 5-18. Input that is not 44 characters is returned as it is.
    ''' </summary>
    Private Function LinhaDigitavel(cb As String) As String
        If cb.Length <> 44 Then Return cb
        Dim b1 As String = cb.Substring(0, 4) & cb.Substring(19, 5)
        Dim b2 As String = cb.Substring(24, 10)
        Dim b3 As String = cb.Substring(34, 10)
        Dim dv As String = cb.Substring(4, 1)
        Dim resto As String = cb.Substring(5, 14)
        Return b1.Substring(0, 5) & "." & b1.Substring(5) & Mod10(b1) & " " &
               b2.Substring(0, 5) & "." & b2.Substring(5) & Mod10(b2) & " " &
               b3.Substring(0, 5) & "." & b3.Substring(5) & Mod10(b3) & " " &
               dv & " " & resto
    End Function

    ''' <summary>
    ''' Weights alternate 2, 1, 2, ... from the right, and products above 9 lose 9. The result is
    ''' (10 - sum mod 10) mod 10. "12" gives 2x2 + 1x1 = 5, so "5". "123" gives 6 + 2 + 2 = 10, so
    ''' "0".
    ''' </summary>
    Private Function Mod10(s As String) As String
        Dim sum As Integer = 0, mult As Integer = 2
        For i = s.Length - 1 To 0 Step -1
            Dim p As Integer = Convert.ToInt32(s(i).ToString()) * mult
            sum += If(p > 9, p - 9, p)
            mult = If(mult = 2, 1, 2)
        Next
        Return ((10 - (sum Mod 10)) Mod 10).ToString()
    End Function

    ''' <summary>
    ''' All block outlines share this primary-color pen with 6 pt corner radius.
    ''' </summary>
    Private Sub Caixa(x As Double, y As Double, w As Double, h As Double)
        _gfx.DrawRoundedRectangle(_corPen, x, y, w, h, 6, 6)
    End Sub

    ''' <summary>
    ''' Draws one line in a box w wide. An empty string is skipped. The font shrinks by 0.4 pt until
    ''' the text fits or the size reaches 3.8 or less, so 7 pt can step down to 3.8, and text still
    ''' too wide is drawn at that size. al: 0 = left, 1 = center, 2 = right.
    ''' </summary>
    Private Sub Texto(s As String, x As Double, y As Double, w As Double,
                       f As XFont,
                       Optional b As XBrush = Nothing,
                       Optional al As Integer = 0)

        If String.IsNullOrEmpty(s) Then Exit Sub

        Dim fnt As XFont = f, sz As Double = f.Size
        Dim wd As Double = _gfx.MeasureString(s, fnt).Width
        Do While wd > w AndAlso sz > 3.8
            sz -= 0.4
            fnt = New XFont(f.FontFamily.Name, sz, f.Style)
            wd = _gfx.MeasureString(s, fnt).Width
        Loop

        Dim sf As XStringFormat = XStringFormats.TopLeft
        If al = 1 Then sf = XStringFormats.TopCenter
        If al = 2 Then sf = XStringFormats.TopRight

        _gfx.DrawString(s, fnt, If(b Is Nothing, XBrushes.Black, b),
                        New XRect(x, y, w, fnt.Height), sf)
    End Sub

    ''' <summary>
    ''' Draws each wrapped line one font height below the previous one, without shrinking, and
    ''' returns the y below the last line. Empty text draws nothing and returns y unchanged.
    ''' </summary>
    Private Function Paragrafo(s As String, x As Double, y As Double,
                                w As Double, f As XFont, Optional b As XBrush = Nothing) As Double
        For Each ln In Quebrar(s, f, w)
            _gfx.DrawString(ln, f, If(b Is Nothing, XBrushes.Black, b),
                            New XRect(x, y, w, f.Height), XStringFormats.TopLeft)
            y += f.Height
        Next
        Return y
    End Function

    ''' <summary>
    ''' Bold label with the regular value wrapped to its right. Every value line is indented by the
    ''' label width. An empty value still moves y down one line.
    ''' </summary>
    Private Function Campo(rotulo As String, valor As String,
                           x As Double, y As Double, w As Double) As Double

        Dim fb As New XFont("Arial", 6.5, XFontStyle.Bold)
        Dim fn As New XFont("Arial", 6.5, XFontStyle.Regular)

        Dim lw As Double = _gfx.MeasureString(rotulo & " ", fb).Width
        _gfx.DrawString(rotulo, fb, XBrushes.Black,
                        New XRect(x, y, lw, fb.Height), XStringFormats.TopLeft)

        Dim linhas As List(Of String) = Quebrar(valor, fn, w - lw)

        If linhas.Count = 0 Then
            Return y + fn.Height
        End If

        For Each l In linhas
            _gfx.DrawString(l, fn, XBrushes.Black, New XRect(x + lw, y, w - lw,
                            fn.Height), XStringFormats.TopLeft)
            y += fn.Height
        Next

        Return y
    End Function

    ''' <summary>
    ''' Like Campo, but keeps at most maxLinhas lines and ends the last one with "..." when text was
    ''' cut. The value column is never narrower than 5 pt.
    ''' </summary>
    Private Function CampoLimitado(rotulo As String, valor As String,
                                   x As Double, y As Double, w As Double, maxLinhas As Integer) As Double
        Dim fb As New XFont("Arial", 6.5, XFontStyle.Bold)
        Dim fn As New XFont("Arial", 6.5, XFontStyle.Regular)
        Dim lw As Double = _gfx.MeasureString(rotulo & " ", fb).Width
        Dim vw As Double = Math.Max(5, w - lw)

        _gfx.DrawString(rotulo, fb, XBrushes.Black,
                        New XRect(x, y, lw, fb.Height), XStringFormats.TopLeft)

        Dim linhas As List(Of String) = Quebrar(valor, fn, vw)

        If linhas.Count = 0 Then
            Return y + fn.Height
        End If

        Dim qtd As Integer = Math.Min(maxLinhas, linhas.Count)

        For i = 0 To qtd - 1
            Dim txt As String = linhas(i)

            If i = qtd - 1 AndAlso linhas.Count > maxLinhas Then
                Dim sufixo As String = "..."

                Do While txt.Length > 0 AndAlso _gfx.MeasureString(txt & sufixo, fn).Width > vw
                    txt = txt.Substring(0, txt.Length - 1).TrimEnd()
                Loop

                txt &= sufixo
            End If

            _gfx.DrawString(txt, fn, XBrushes.Black,
                        New XRect(x + lw, y, vw, fn.Height), XStringFormats.TopLeft)

            y += fn.Height
        Next

        Return y
    End Function

    ''' <summary>
    ''' Must wrap exactly like CampoLimitadoAlinhado, whose line count BlocoIdentificacao uses for
    ''' the box height. The first line loses the label width and later lines use the full width. The
    ''' result is never below 1.
    ''' </summary>
    Private Function ContarLinhasCampo(rotulo As String, valor As String,
                                       w As Double, maxLinhas As Integer) As Integer
        Dim fb As New XFont("Arial", 6.5, XFontStyle.Bold)
        Dim fn As New XFont("Arial", 6.5, XFontStyle.Regular)
        Dim lw As Double = _gfx.MeasureString(rotulo & " ", fb).Width
        Dim restante As String = If(valor, "").Trim()
        Dim linhasUsadas As Integer = 0

        For i = 0 To maxLinhas - 1
            If restante = "" Then Exit For

            Dim largura As Double = If(i = 0, w - lw, w)
            Dim linha As String = ""

            ' The first word of a line is always accepted, so a word wider than the line still
            ' takes a whole line and the loop always advances.
            For Each palavra In restante.Split(" "c)
                Dim teste As String = If(linha = "", palavra, linha & " " & palavra)

                If linha <> "" AndAlso _gfx.MeasureString(teste, fn).Width > largura Then
                    Exit For
                End If

                linha = teste
            Next

            If linha = "" Then Exit For

            linhasUsadas += 1
            ' The line was rebuilt from the split words with single spaces, which reproduces the
            ' original prefix exactly, double spaces included. Cutting by its length therefore
            ' removes precisely the consumed text.
            restante = restante.Substring(linha.Length).TrimStart()
        Next

        Return Math.Max(1, linhasUsadas)
    End Function

    ''' <summary>
    ''' Bold labels and regular values are drawn one after another on a single line. Both fonts
    ''' shrink together by 0.2 pt from 6.2 until the total width fits or the size reaches 4.0.
    ''' valores must have at least as many entries as rotulos.
    ''' </summary>
    Private Sub DesenharLinhaFiscalMista(rotulos() As String, valores() As String,
                                         x As Double, y As Double, largura As Double)
        Dim font As Double = 6.2
        Dim fb As XFont = Nothing
        Dim fn As XFont = Nothing

        Do
            fb = New XFont("Arial", font, XFontStyle.Bold)
            fn = New XFont("Arial", font, XFontStyle.Regular)

            Dim total As Double = 0
            For i = 0 To rotulos.Length - 1
                total += _gfx.MeasureString(rotulos(i), fb).Width
                total += _gfx.MeasureString(valores(i), fn).Width
            Next

            If total <= largura OrElse font <= 4.0 Then Exit Do
            font -= 0.2
        Loop

        Dim cursorX As Double = x
        For i = 0 To rotulos.Length - 1
            Dim wRotulo As Double = _gfx.MeasureString(rotulos(i), fb).Width
            _gfx.DrawString(rotulos(i), fb, XBrushes.Black,
                            New XRect(cursorX, y, wRotulo + 2, fb.Height),
                            XStringFormats.TopLeft)
            cursorX += wRotulo

            Dim wValor As Double = _gfx.MeasureString(valores(i), fn).Width
            _gfx.DrawString(valores(i), fn, XBrushes.Black,
                            New XRect(cursorX, y, wValor + 2, fn.Height),
                            XStringFormats.TopLeft)
            cursorX += wValor
        Next
    End Sub

    ''' <summary>
    ''' Draws label and value pairs side by side at a fixed 6.5 pt, without fitting or wrapping, and
    ''' returns the y below the line.
    ''' </summary>
    Private Function LinhaFiscalSemQuebra(rotulos() As String, valores() As String,
                                          x As Double, y As Double, w As Double) As Double
        Dim fb As New XFont("Arial", 6.5, XFontStyle.Bold)
        Dim fn As New XFont("Arial", 6.5, XFontStyle.Regular)
        Dim cursorX As Double = x

        For i = 0 To rotulos.Length - 1
            Dim rotulo As String = rotulos(i)
            Dim valor As String = valores(i)

            If rotulo <> "" Then
                Dim larguraRotulo As Double = _gfx.MeasureString(rotulo, fb).Width
                _gfx.DrawString(rotulo, fb, XBrushes.Black,
                                New XRect(cursorX, y, larguraRotulo + 2, fb.Height),
                                XStringFormats.TopLeft)
                cursorX += larguraRotulo
            End If

            If valor <> "" Then
                Dim larguraValor As Double = _gfx.MeasureString(valor, fn).Width
                _gfx.DrawString(valor, fn, XBrushes.Black,
                                New XRect(cursorX, y, larguraValor + 2, fn.Height),
                                XStringFormats.TopLeft)
                cursorX += larguraValor
            End If
        Next

        Return y + fn.Height
    End Function
    ''' <summary>
    ''' Splits labels and values into tokens of a word plus its trailing spaces. A token that would
    ''' cross x + w starts a new line, unless it is already first on its line. Line height always
    ''' comes from the regular font, and the return is the y below the last line.
    ''' </summary>
    Private Function LinhaFiscal(rotulos() As String, valores() As String,
                                 x As Double, y As Double, w As Double) As Double
        Dim fb As New XFont("Arial", 6.5, XFontStyle.Bold)
        Dim fn As New XFont("Arial", 6.5, XFontStyle.Regular)
        Dim reg As New Regex("\S+\s*|\s+")
        Dim cursorX As Double = x

        For i = 0 To rotulos.Length - 1
            For Each posicao In {
                New With {.Texto = rotulos(i), .Fonte = fb},
                New With {.Texto = valores(i), .Fonte = fn}
            }
                If posicao.Texto = "" Then Continue For

                For Each m In reg.Matches(posicao.Texto).Cast(Of Match)().Select(Function(mm) mm.Value)
                    Dim larguraTexto As Double = _gfx.MeasureString(m, posicao.Fonte).Width

                    If cursorX > x AndAlso cursorX + larguraTexto > x + w Then
                        y += fn.Height
                        cursorX = x
                    End If

                    _gfx.DrawString(m, posicao.Fonte, XBrushes.Black,
                                    New XRect(cursorX, y, Math.Max(larguraTexto + 2, 3), posicao.Fonte.Height),
                                    XStringFormats.TopLeft)

                    cursorX += larguraTexto
                Next
            Next
        Next

        Return y + fn.Height
    End Function

    ''' <summary>
    ''' The first line starts after the label; later lines start at x, under the label, with the
    ''' full width. When text remains after maxLinhas lines, the last line is trimmed until the text
    ''' plus "..." fits. Empty input still moves y down one line.
    ''' </summary>
    Private Function CampoLimitadoAlinhado(rotulo As String, valor As String,
                                           x As Double, y As Double, w As Double, maxLinhas As Integer) As Double
        Dim fb As New XFont("Arial", 6.5, XFontStyle.Bold)
        Dim fn As New XFont("Arial", 6.5, XFontStyle.Regular)
        Dim lw As Double = _gfx.MeasureString(rotulo & " ", fb).Width
        Dim linhas As New List(Of String)
        Dim restante As String = If(valor, "").Trim()

        For i = 0 To maxLinhas - 1
            If restante = "" Then Exit For

            Dim largura As Double = If(i = 0, w - lw, w)
            Dim linha As String = ""

            For Each palavra In restante.Split(" "c)
                Dim teste As String = If(linha = "", palavra, linha & " " & palavra)
                If linha <> "" AndAlso _gfx.MeasureString(teste, fn).Width > largura Then
                    Exit For
                End If

                linha = teste
            Next

            If linha = "" Then Exit For

            linhas.Add(linha)
            restante = restante.Substring(linha.Length).TrimStart()
        Next

        If restante <> "" AndAlso linhas.Count > 0 Then
            Dim ultima As Integer = linhas.Count - 1
            Dim larguraUltima As Double = If(ultima = 0, w - lw, w)
            Dim txt As String = linhas(ultima)

            Do While txt.Length > 0 AndAlso _gfx.MeasureString(txt & "...", fn).Width > larguraUltima
                txt = txt.Substring(0, txt.Length - 1).TrimEnd()
            Loop

            linhas(ultima) = txt & "..."
        End If

        _gfx.DrawString(rotulo, fb, XBrushes.Black,
                    New XRect(x, y, lw, fb.Height), XStringFormats.TopLeft)

        For i = 0 To linhas.Count - 1
            Dim off As Double = If(i = 0, lw, 0)

            _gfx.DrawString(linhas(i), fn, XBrushes.Black,
                        New XRect(x + off, y, w - off, fn.Height), XStringFormats.TopLeft)

            y += fn.Height
        Next

        If linhas.Count = 0 Then
            y += fn.Height
        End If

        Return y
    End Function

    ''' <summary>
    ''' Draws a rounded rectangle, then a plain one over its top raio + 1 points (4 pt for raio 3),
    ''' so only the bottom corners stay rounded.
    ''' </summary>
    Private Sub DesenharPreenchimentoCantosInferiores(brush As XBrush, x As Double, y As Double,
                                                     w As Double, h As Double, raio As Double)

        _gfx.DrawRoundedRectangle(brush, x, y, w, h, raio, raio)
        _gfx.DrawRectangle(brush, x, y, w, Math.Min(raio + 1, h))
    End Sub

    ''' <summary>
    ''' CRLF becomes LF, and each paragraph is wrapped greedily by words. A word wider than w still
    ''' gets its own line. An empty paragraph adds an empty line, so "a" LF LF "b" gives three
    ''' lines. Null or empty input gives an empty list.
    ''' </summary>
    Private Function Quebrar(s As String, f As XFont, w As Double) As List(Of String)
        Dim lista As New List(Of String)
        If String.IsNullOrEmpty(s) Then Return lista

        For Each para In s.Replace(vbCrLf, vbLf).Split(vbLf)
            Dim cur As String = ""
            For Each p In para.Split(" "c)
                Dim cd As String = If(cur = "", p, cur & " " & p)
                If cur = "" OrElse _gfx.MeasureString(cd, f).Width <= w Then
                    cur = cd
                Else
                    lista.Add(cur)
                    cur = p
                End If
            Next
            lista.Add(cur)
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Splits a total in proportion to the weights: {1, 1, 2} over 100 gives 25, 25, 50. The
    ''' weights must not sum to zero.
    ''' </summary>
    Private Shared Function Escala(pesos() As Double, total As Double) As Double()
        Dim soma As Double = pesos.Sum()
        Return pesos.Select(Function(p) p / soma * total).ToArray()
    End Function

    ''' <summary>
    ''' Follows a path of child names in NS from el. Any missing step gives "", and the final value
    ''' is trimmed. With no path, it returns el's own trimmed text.
    ''' </summary>
    Private Shared Function Tx(el As XElement, ParamArray caminho() As String) As String
        Dim x As XElement = el

        For Each n In caminho
            If x Is Nothing Then Return ""
            x = x.Element(NS + n)
        Next

        Return If(x Is Nothing, "", x.Value.Trim())
    End Function

    ''' <summary>
    ''' For each name in turn, returns the trimmed text of the first descendant at any depth, so
    ''' earlier names take priority. Nothing or no match gives "".
    ''' </summary>
    Private Shared Function Desc(el As XElement, ParamArray nomes() As String) As String
        If el Is Nothing Then Return ""

        For Each n In nomes
            Dim x As XElement = el.Descendants(NS + n).FirstOrDefault
            If x IsNot Nothing Then Return x.Value.Trim()
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Invariant parse with Float style, which allows no thousands separators: "1,000.50" and ""
    ''' both give 0.
    ''' </summary>
    Private Shared Function Dec(s As String) As Decimal
        Dim v As Decimal
        Return If(Decimal.TryParse(s, Globalization.NumberStyles.Float, INV, v), v, 0)
    End Function

    ''' <summary>
    ''' Parses with the current culture. Failure gives 0.
    ''' </summary>
    Private Shared Function ParseLong(s As String) As Long
        Dim v As Long
        Return If(Long.TryParse(s, v), v, 0)
    End Function

    ''' <summary>
    ''' Reads the invariant format and writes pt-BR: "1234.5" with 2 places gives "1.234,50". Blank
    ''' or unparseable input gives "".
    ''' </summary>
    Private Shared Function FmtN(s As String, casas As Integer) As String
        Dim v As Decimal
        Return If(String.IsNullOrWhiteSpace(s) OrElse
                  Not Decimal.TryParse(s, Globalization.NumberStyles.Float, INV, v),
                  "", v.ToString("N" & casas, PT))
    End Function

    ''' <summary>
    ''' Only the first 10 characters are parsed as yyyy-MM-dd, so full date-time values with offsets
    ''' are accepted. Shorter strings fail.
    ''' </summary>
    Private Shared Function TryData(iso As String, ByRef dt As DateTime) As Boolean
        If String.IsNullOrEmpty(iso) OrElse iso.Length < 10 Then Return False

        Return DateTime.TryParseExact(iso.Substring(0, 10), "yyyy-MM-dd", INV, Globalization.DateTimeStyles.None, dt)
    End Function

    Private Shared Function FmtData(iso As String) As String
        Dim dt As DateTime
        Return If(TryData(iso, dt), dt.ToString("dd/MM/yyyy", INV), "")
    End Function

    ''' <summary>
    ''' Turns AAAAMM into MM/AAAA. Shorter values give "". Calling it with Nothing would fail on
    ''' Length, so callers pass Tx results, which are never Nothing.
    ''' </summary>
    Private Shared Function FmtComp(c As String) As String
        Return If(c.Length >= 6, c.Substring(4, 2) & "/" & c.Substring(0, 4), "")
    End Function

    ''' <summary>
    ''' Gives a three-letter month and a two-digit year, so AAAAMM with MM = 03 becomes "MAR/AA". A
    ''' month outside 1-12 gives "".
    ''' </summary>
    Private Shared Function FmtCompCurta(c As String) As String
        Dim meses() As String = {"JAN", "FEV", "MAR", "ABR", "MAI", "JUN", "JUL", "AGO", "SET", "OUT", "NOV", "DEZ"}
        Dim mes As Integer
        Return If(c.Length >= 6 AndAlso Integer.TryParse(c.Substring(4, 2), mes) AndAlso mes >= 1 AndAlso mes <= 12,
                  meses(mes - 1) & "/" & c.Substring(2, 2), "")
    End Function

    ''' <summary>
    ''' Only a 14-character value is masked as NN.NNN.NNN/NNNN-NN; any other length is returned as
    ''' it is. MascCpf (NNN.NNN.NNN-NN for 11), MascCep (NNNNN-NNN for 8) and MascProt follow the
    ''' same rule.
    ''' </summary>
    Private Shared Function MascCnpj(v As String) As String
        Return If(v.Length = 14,
                  v.Substring(0, 2) & "." & v.Substring(2, 3) & "." & v.Substring(5, 3) &
                  "/" & v.Substring(8, 4) & "-" & v.Substring(12, 2), v)
    End Function

    Private Shared Function MascCpf(v As String) As String
        Return If(v.Length = 11,
                  v.Substring(0, 3) & "." & v.Substring(3, 3) & "." & v.Substring(6, 3) & "-" & v.Substring(9, 2), v)
    End Function

    Private Shared Function MascCep(v As String) As String
        Return If(v.Length = 8, v.Substring(0, 5) & "-" & v.Substring(5, 3), v)
    End Function

    ''' <summary>
    ''' A 15-character value becomes N.NNN.NNN.NNN.NNN.NN; any other length is unchanged.
    ''' </summary>
    Private Shared Function MascProt(v As String) As String
        Return If(v.Length <> 15, v,
                  v.Substring(0, 1) & "." & v.Substring(1, 3) & "." &
                  v.Substring(4, 3) & "." & v.Substring(7, 3) & "." &
                  v.Substring(10, 3) & "." & v.Substring(13, 2))
    End Function

    ''' <summary>
    ''' Joins groups of four characters with dots; the last group may be shorter. A 44-character key
    ''' gives 11 groups, and "" gives "".
    ''' </summary>
    Private Shared Function ChaveFormatada(c As String) As String
        Dim g As New List(Of String)
        For i = 0 To c.Length - 1 Step 4
            g.Add(c.Substring(i, Math.Min(4, c.Length - i)))
        Next
        Return String.Join(".", g)
    End Function

    ''' <summary>
    ''' Street, number, complement and district, each added only when present, plus city/UF when
    ''' comMunicipio is set.
    ''' </summary>
    Private Shared Function Endereco(e As XElement, comMunicipio As Boolean) As String
        If e Is Nothing Then Return ""
        Dim s As String = Tx(e, "xLgr")
        If Tx(e, "nro") <> "" Then s &= ", " & Tx(e, "nro")
        If Tx(e, "xCpl") <> "" Then s &= " - " & Tx(e, "xCpl")
        If Tx(e, "xBairro") <> "" Then s &= " - " & Tx(e, "xBairro")
        If comMunicipio AndAlso Tx(e, "xMun") <> "" Then s &= " - " & Tx(e, "xMun") & "/" & Tx(e, "UF")
        Return s
    End Function

    ''' <summary>
    ''' Reads #RRGGBB, with or without "#". Characters after the sixth are ignored. Any failure
    ''' (Nothing, too short, not hex) returns the same color as the default "#0072BC".
    ''' </summary>
    Private Shared Function ParseCor(hex As String) As XColor
        Try
            Dim h As String = hex.Trim().TrimStart("#"c)
            Return XColor.FromArgb(
                Convert.ToInt32(h.Substring(0, 2), 16),
                Convert.ToInt32(h.Substring(2, 2), 16),
                Convert.ToInt32(h.Substring(4, 2), 16))
        Catch
            Return XColor.FromArgb(0, 114, 188)
        End Try
    End Function

    ''' <summary>
    ''' Moves each channel toward 255 by the clamped factor and rounds with CInt. (0, 114, 188) at
    ''' 0.88 gives (224, 238, 247).
    ''' </summary>
    Private Function MisturarComBranco(cor As XColor, fatorBranco As Double) As XColor
        fatorBranco = Math.Max(0.0, Math.Min(1.0, fatorBranco))
        Dim r As Integer = CInt(cor.R + (255 - cor.R) * fatorBranco)
        Dim g As Integer = CInt(cor.G + (255 - cor.G) * fatorBranco)
        Dim b As Integer = CInt(cor.B + (255 - cor.B) * fatorBranco)
        Return XColor.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Copies a bitmap into a 32-bit ARGB image. Any pixel whose red, green and blue are all at
    ''' least 245 becomes fully transparent, and the result is returned as PNG bytes.
    ''' </summary>
    Private Function RemoverFundoBrancoLogo(bytes As Byte()) As Byte()
        Using inputStream As New MemoryStream(bytes),
          srcBmp As New Bitmap(inputStream),
          dstBmp As New Bitmap(srcBmp.Width, srcBmp.Height, Imaging.PixelFormat.Format32bppArgb)

            For y = 0 To srcBmp.Height - 1
                For x = 0 To srcBmp.Width - 1
                    Dim pixel As Color = srcBmp.GetPixel(x, y)
                    If pixel.R >= 245 AndAlso pixel.G >= 245 AndAlso pixel.B >= 245 Then
                        dstBmp.SetPixel(x, y, Color.Transparent)
                    Else
                        dstBmp.SetPixel(x, y, pixel)
                    End If
                Next
            Next

            Using outputStream As New MemoryStream()
                dstBmp.Save(outputStream, Imaging.ImageFormat.Png)
                Return outputStream.ToArray()
            End Using
        End Using
    End Function

End Class
