' Stand-in for AxMSFlexGridLib.AxMSFlexGrid (the .NET wrapper of the MSFlexGrid ActiveX control,
' Windows-only): a grid over a matrix of strings, painted by itself. Fixed rows and columns, the current cell
' (Row, Col) and the selection up to (RowSel, ColSel), per-cell colours, font and alignment set through the
' Cell* properties on the current cell or (FillStyle = flexFillRepeat) the selection, widths and heights in
' twips (15 a pixel), merging of equal neighbours in the rows and columns marked by MergeRow/MergeCol (as
' flexMergeFree), AddItem/RemoveItem/Sort/Clear, scrolling, keyboard and mouse with the control's events.
Imports System.ComponentModel
Imports MSFlexGridLib

Namespace AxMSFlexGridLib

    Public Class AxMSFlexGrid
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' Fixed at 15, the value at 96 DPI; MSFlexGrid converts twips with the screen's actual
        ''' resolution (1440 divided by its DPI), so on other scaling settings widths and heights
        ''' come out differently here.
        ''' </summary>
        Private Const TwipsPorPixel As Integer = 15
        Private Const LarguraPadrao As Integer = 960

        Private Class Celula
            Public Texto As String = ""
            Public CorFundo As Color = Color.Empty
            Public CorTexto As Color = Color.Empty
            Public Negrito As Boolean?
            Public NomeFonte As String
            Public TamanhoFonte As Single
            Public Alinhamento As Short = -1
        End Class

        Private Class Linha
            Public Celulas As New List(Of Celula)
            Public Altura As Integer = -1
            Public Mesclar As Boolean
        End Class

        Private Class Coluna
            Public Largura As Integer = -1
            Public Alinhamento As Short = AlignmentSettings.flexAlignGeneral
            Public Mesclar As Boolean
        End Class

        Private ReadOnly linhas As New List(Of Linha)
        Private ReadOnly colunas As New List(Of Coluna)
        Private _fixedRows As Integer = 1
        Private _fixedCols As Integer = 1
        Private _row As Integer
        Private _col As Integer
        Private _rowSel As Integer
        Private _colSel As Integer
        Private _soFixas As Boolean
        Private _topRow As Integer = 1
        Private _leftCol As Integer = 1
        Private _redraw As Boolean = True
        Private _iniciando As Boolean
        Private _mouseRow As Integer
        Private _mouseCol As Integer
        Private _selecionando As Boolean
        Private _colunaRedimensionada As Integer = -1
        Private _alturaPadrao As Integer
        Private _barrasSujas As Boolean = True
        Private _comBarraV As Boolean
        Private _comBarraH As Boolean
        Private ReadOnly fontes As New Dictionary(Of String, Font)
        Private ReadOnly barraV As New VScrollBar()
        Private ReadOnly barraH As New HScrollBar()

        Public ReadOnly TextMatrix As MatrizTexto
        Public ReadOnly ColWidth As PropriedadeIndexada(Of Integer)
        Public ReadOnly RowHeight As PropriedadeIndexada(Of Integer)
        Public ReadOnly ColAlignment As PropriedadeIndexada(Of Short)
        Public ReadOnly MergeRow As PropriedadeIndexada(Of Boolean)
        Public ReadOnly MergeCol As PropriedadeIndexada(Of Boolean)

        Public Property FillStyle As FillStyleSettings = FillStyleSettings.flexFillSingle
        Public Property ScrollBars As ScrollBarsSettings = ScrollBarsSettings.flexScrollBarBoth
        Public Property AllowUserResizing As AllowUserResizeSettings = AllowUserResizeSettings.flexResizeNone
        Private _ocxState As AxHost.State

        Public Event ClickEvent As EventHandler
        Public Event DblClick As EventHandler
        Public Event EnterCell As EventHandler
        Public Event LeaveCell As EventHandler
        ''' <summary>
        ''' No SelChange or Scroll event is raised here; MSFlexGrid raises SelChange when the
        ''' selection changes and Scroll when its scroll position changes.
        ''' </summary>
        Public Event RowColChange As EventHandler
        Public Event KeyPressEvent(ByVal sender As Object, ByVal e As DMSFlexGridEvents_KeyPressEvent)
        Public Event KeyDownEvent(ByVal sender As Object, ByVal e As DMSFlexGridEvents_KeyDownEvent)
        Public Event MouseDownEvent(ByVal sender As Object, ByVal e As DMSFlexGridEvents_MouseDownEvent)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            TabStop = True
            _alturaPadrao = Font.Height + 4
            TextMatrix = New MatrizTexto(Me)
            ColWidth = New PropriedadeIndexada(Of Integer)(AddressOf get_ColWidth, AddressOf set_ColWidth)
            RowHeight = New PropriedadeIndexada(Of Integer)(AddressOf AlturaTwips, AddressOf set_RowHeight)
            ColAlignment = New PropriedadeIndexada(Of Short)(Function(c) colunas(c).Alinhamento, AddressOf set_ColAlignment)
            MergeRow = New PropriedadeIndexada(Of Boolean)(Function(r) linhas(r).Mesclar, AddressOf set_MergeRow)
            MergeCol = New PropriedadeIndexada(Of Boolean)(Function(c) colunas(c).Mesclar, AddressOf set_MergeCol)
            AddHandler barraV.Scroll, Sub(s, e) TopRow = e.NewValue
            AddHandler barraH.Scroll, Sub(s, e) DefinirColunaEsquerda(e.NewValue)
            barraV.Visible = False
            barraH.Visible = False
            Controls.Add(barraV)
            Controls.Add(barraH)
            Rows = 2
            Cols = 2
            MudarCelula(1, 1)
        End Sub

#Region "Matriz"

        Private Function NovaLinha() As Linha
            Dim l As New Linha()
            For c = 1 To colunas.Count
                l.Celulas.Add(New Celula())
            Next
            Return l
        End Function

        Public Property Rows As Integer
            Get
                Return linhas.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentException("Invalid Row value")
                If value < linhas.Count Then linhas.RemoveRange(value, linhas.Count - value)
                While linhas.Count < value
                    linhas.Add(NovaLinha())
                End While
                If _fixedRows > value Then _fixedRows = value
                AjustarPosicoes()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return colunas.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentException("Invalid Col value")
                If value < colunas.Count Then
                    colunas.RemoveRange(value, colunas.Count - value)
                    For Each l In linhas
                        l.Celulas.RemoveRange(value, l.Celulas.Count - value)
                    Next
                End If
                While colunas.Count < value
                    colunas.Add(New Coluna())
                    For Each l In linhas
                        l.Celulas.Add(New Celula())
                    Next
                End While
                If _fixedCols > value Then _fixedCols = value
                AjustarPosicoes()
            End Set
        End Property

        Public Property FixedRows As Integer
            Get
                Return _fixedRows
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value > linhas.Count Then Throw New ArgumentException("Invalid FixedRows value")
                _fixedRows = value
                _topRow = value
                AjustarPosicoes()
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return _fixedCols
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value > colunas.Count Then Throw New ArgumentException("Invalid FixedCols value")
                _fixedCols = value
                _leftCol = value
                AjustarPosicoes()
            End Set
        End Property

        ' Keeps the current cell, the selection and the scroll position inside the grid after it changed size.
        Private Sub AjustarPosicoes()
            Dim ultimaLinha = Math.Max(0, linhas.Count - 1)
            Dim ultimaColuna = Math.Max(0, colunas.Count - 1)
            ' A grid left with its fixed rows only (Rows = FixedRows, to fill it again) starts on its first non-fixed
            ' row once it has one, as MSFlexGrid does, not on the header.
            If _soFixas AndAlso linhas.Count > _fixedRows Then
                _row = _fixedRows
                _rowSel = _fixedRows
            End If
            _soFixas = linhas.Count <= _fixedRows
            _row = Math.Min(_row, ultimaLinha)
            _rowSel = Math.Min(_rowSel, ultimaLinha)
            _col = Math.Min(_col, ultimaColuna)
            _colSel = Math.Min(_colSel, ultimaColuna)
            _topRow = Math.Max(_fixedRows, Math.Min(_topRow, ultimaLinha))
            _leftCol = Math.Max(_fixedCols, Math.Min(_leftCol, ultimaColuna))
            Atualizar()
        End Sub

        Public Function get_TextMatrix(ByVal row As Integer, ByVal col As Integer) As String
            Return linhas(row).Celulas(col).Texto
        End Function

        Public Sub set_TextMatrix(ByVal row As Integer, ByVal col As Integer, ByVal value As String)
            linhas(row).Celulas(col).Texto = If(value, "")
            Atualizar()
        End Sub

        ''' <summary>Width of a column in twips; -1 gives the default width back.</summary>
        Public Function get_ColWidth(ByVal index As Integer) As Integer
            Dim l = colunas(index).Largura
            Return If(l < 0, LarguraPadrao, l)
        End Function

        Public Sub set_ColWidth(ByVal index As Integer, ByVal value As Integer)
            colunas(index).Largura = value
            Atualizar()
        End Sub

        ''' <summary>Height of a row in twips; -1 gives the default height (from the font) back.</summary>
        Private Function AlturaTwips(ByVal index As Integer) As Integer
            Dim a = linhas(index).Altura
            Return If(a < 0, _alturaPadrao * TwipsPorPixel, a)
        End Function

        Public Sub set_RowHeight(ByVal index As Integer, ByVal value As Integer)
            linhas(index).Altura = value
            Atualizar()
        End Sub

        Public Sub set_ColAlignment(ByVal index As Integer, ByVal value As Short)
            colunas(index).Alinhamento = value
            Atualizar()
        End Sub

        Public Sub set_MergeRow(ByVal index As Integer, ByVal value As Boolean)
            linhas(index).Mesclar = value
            Atualizar()
        End Sub

        Public Sub set_MergeCol(ByVal index As Integer, ByVal value As Boolean)
            colunas(index).Mesclar = value
            Atualizar()
        End Sub

        Public Property MergeCells As MergeCellsSettings = MergeCellsSettings.flexMergeNever

        ''' <summary>Clears the text and formatting of every cell; rows and columns stay.</summary>
        Public Sub Clear()
            For Each l In linhas
                For c = 0 To l.Celulas.Count - 1
                    l.Celulas(c) = New Celula()
                Next
            Next
            Atualizar()
        End Sub

        ''' <summary>Adds a row whose cells are the tab-separated parts of Item, at Index or at the end.</summary>
        Public Sub AddItem(ByVal Item As String, Optional ByVal Index As Integer = -1)
            Dim l = NovaLinha()
            Dim partes = If(Item, "").Split(ControlChars.Tab)
            For c = 0 To Math.Min(partes.Length, colunas.Count) - 1
                l.Celulas(c).Texto = partes(c)
            Next
            If Index < 0 Then Index = linhas.Count
            If Index > linhas.Count Then Throw New ArgumentException("Invalid Row value")
            linhas.Insert(Index, l)
            AjustarPosicoes()
        End Sub

        Public Sub RemoveItem(ByVal Index As Integer)
            If Index < 0 OrElse Index >= linhas.Count Then Throw New ArgumentException("Invalid Row value")
            If Index >= _fixedRows AndAlso linhas.Count - 1 <= _fixedRows Then Throw New InvalidOperationException("Cannot remove last non-fixed row")
            linhas.RemoveAt(Index)
            AjustarPosicoes()
        End Sub

        ''' <summary>Sorts the non-fixed rows by the columns from Col to ColSel: 1/2 generic, 3/4 numeric,
        ''' 5/6 text ignoring case, 7/8 text; odd ascending, even descending.</summary>
        Public WriteOnly Property Sort As Short
            Set(ByVal value As Short)
                ' Only values 1 to 8 sort here: flexSortCustom (9) does nothing, while MSFlexGrid
                ' raises its Compare event for each pair of rows.
                If value < 1 OrElse value > 8 OrElse linhas.Count - _fixedRows < 2 Then Return
                Dim c1 = Math.Min(_col, _colSel)
                Dim c2 = Math.Max(_col, _colSel)
                Dim sinal = If(value Mod 2 = 0, -1, 1)
                Dim comparar As Comparison(Of Linha) =
                    Function(a, b)
                        For c = c1 To c2
                            Dim r = CompararTextos(a.Celulas(c).Texto, b.Celulas(c).Texto, value)
                            If r <> 0 Then Return sinal * r
                        Next
                        Return 0
                    End Function
                Dim corpo = linhas.GetRange(_fixedRows, linhas.Count - _fixedRows)
                Dim ordenado = corpo.Select(Function(l, i) New KeyValuePair(Of Linha, Integer)(l, i)).ToList()
                ordenado.Sort(Function(a, b)
                                  Dim r = comparar(a.Key, b.Key)
                                  Return If(r <> 0, r, a.Value.CompareTo(b.Value))
                              End Function)
                For i = 0 To ordenado.Count - 1
                    linhas(_fixedRows + i) = ordenado(i).Key
                Next
                Atualizar()
            End Set
        End Property

        Private Shared Function CompararTextos(ByVal a As String, ByVal b As String, ByVal tipo As Short) As Integer
            Select Case tipo
                Case 1, 2
                    If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
                    Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                Case 3, 4
                    Return If(IsNumeric(a), CDbl(a), 0).CompareTo(If(IsNumeric(b), CDbl(b), 0))
                Case 5, 6
                    Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                Case Else
                    Return String.Compare(a, b, StringComparison.CurrentCulture)
            End Select
        End Function

        ''' <summary>The saved state of the ActiveX control from the form's resources: its layout (EstadoGrade)
        ''' is applied when the designer sets it.</summary>
        Public Property OcxState As AxHost.State
            Get
                Return _ocxState
            End Get
            Set(ByVal value As AxHost.State)
                ' Only an EstadoGrade value is applied, and only its Rows, Cols, FixedRows and
                ' FixedCols; any other state is stored but has no effect, unlike the ActiveX
                ' wrapper, which loads every saved property into the control.
                _ocxState = value
                Dim estado = TryCast(value, EstadoGrade)
                If estado Is Nothing Then Return
                Rows = estado.Rows
                Cols = estado.Cols
                FixedRows = estado.FixedRows
                FixedCols = estado.FixedCols
            End Set
        End Property

#End Region

#Region "Célula atual e seleção"

        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= linhas.Count Then Throw New ArgumentException("Invalid Row value")
                MudarCelula(value, _col)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= colunas.Count Then Throw New ArgumentException("Invalid Col value")
                MudarCelula(_row, value)
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= linhas.Count Then Throw New ArgumentException("Invalid Row value")
                _rowSel = value
                Atualizar()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= colunas.Count Then Throw New ArgumentException("Invalid Col value")
                _colSel = value
                Atualizar()
            End Set
        End Property

        ' Moves the current cell; the selection shrinks to it. LeaveCell, RowColChange and EnterCell are raised
        ' when the cell really changes.
        Private Sub MudarCelula(ByVal r As Integer, ByVal c As Integer)
            Dim mudou = r <> _row OrElse c <> _col
            If mudou Then RaiseEvent LeaveCell(Me, EventArgs.Empty)
            _row = r
            _col = c
            _rowSel = r
            _colSel = c
            Atualizar()
            If mudou Then
                RaiseEvent RowColChange(Me, EventArgs.Empty)
                RaiseEvent EnterCell(Me, EventArgs.Empty)
            End If
        End Sub

        Public Property TopRow As Integer
            Get
                Return _topRow
            End Get
            Set(ByVal value As Integer)
                _topRow = Math.Max(_fixedRows, Math.Min(value, linhas.Count - 1))
                Atualizar()
            End Set
        End Property

        ''' <summary>
        ''' LeftCol is set here only through the horizontal scrollbar; MSFlexGrid also exposes
        ''' LeftCol as a read/write property.
        ''' </summary>
        Private Sub DefinirColunaEsquerda(ByVal valor As Integer)
            _leftCol = Math.Max(_fixedCols, Math.Min(valor, colunas.Count - 1))
            Atualizar()
        End Sub

        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        Public Property HighLight As HighLightSettings = HighLightSettings.flexHighlightAlways

        Public Property Redraw As Boolean
            Get
                Return _redraw
            End Get
            Set(ByVal value As Boolean)
                _redraw = value
                Atualizar()
            End Set
        End Property

#End Region

#Region "Célula atual: texto e formato"

        Private Function Atual() As Celula
            Return linhas(_row).Celulas(_col)
        End Function

        ' Applies a change to the current cell, or to every selected cell when FillStyle is flexFillRepeat.
        Private Sub Aplicar(ByVal mudanca As Action(Of Celula))
            If FillStyle = FillStyleSettings.flexFillRepeat Then
                For r = Math.Min(_row, _rowSel) To Math.Max(_row, _rowSel)
                    For c = Math.Min(_col, _colSel) To Math.Max(_col, _colSel)
                        mudanca(linhas(r).Celulas(c))
                    Next
                Next
            Else
                mudanca(Atual())
            End If
            Atualizar()
        End Sub

        Public Overrides Property Text As String
            Get
                If linhas.Count = 0 OrElse colunas.Count = 0 Then Return ""
                Return Atual().Texto
            End Get
            Set(ByVal value As String)
                If linhas.Count = 0 OrElse colunas.Count = 0 Then Return
                Aplicar(Sub(cel) cel.Texto = If(value, ""))
            End Set
        End Property

        Public Property CellBackColor As Color
            Get
                Dim cor = Atual().CorFundo
                Return If(cor.IsEmpty, FundoPadrao(_row, _col), cor)
            End Get
            Set(ByVal value As Color)
                Aplicar(Sub(cel) cel.CorFundo = value)
            End Set
        End Property

        ''' <summary>
        ''' This and the Cell* properties below can only be set here; in MSFlexGrid, CellForeColor,
        ''' CellFontBold, CellFontName, CellFontSize and CellAlignment can also be read back for the
        ''' current cell.
        ''' </summary>
        Public WriteOnly Property CellForeColor As Color
            Set(ByVal value As Color)
                Aplicar(Sub(cel) cel.CorTexto = value)
            End Set
        End Property

        Public WriteOnly Property CellFontBold As Boolean
            Set(ByVal value As Boolean)
                Aplicar(Sub(cel) cel.Negrito = value)
            End Set
        End Property

        Public WriteOnly Property CellFontName As String
            Set(ByVal value As String)
                Aplicar(Sub(cel) cel.NomeFonte = value)
            End Set
        End Property

        Public WriteOnly Property CellFontSize As Single
            Set(ByVal value As Single)
                Aplicar(Sub(cel) cel.TamanhoFonte = value)
            End Set
        End Property

        Public WriteOnly Property CellAlignment As Short
            Set(ByVal value As Short)
                Aplicar(Sub(cel) cel.Alinhamento = value)
            End Set
        End Property

        ''' <summary>Left of the current cell in twips, from the grid's left edge.</summary>
        Public ReadOnly Property CellLeft As Integer
            Get
                Return XDaColuna(_col) * TwipsPorPixel
            End Get
        End Property

        Public ReadOnly Property CellTop As Integer
            Get
                Return YDaLinha(_row) * TwipsPorPixel
            End Get
        End Property

        Public ReadOnly Property CellWidth As Integer
            Get
                Return LarguraPx(_col) * TwipsPorPixel
            End Get
        End Property

        Public ReadOnly Property CellHeight As Integer
            Get
                Return AlturaPx(_row) * TwipsPorPixel
            End Get
        End Property

#End Region

#Region "Geometria"

        Private Function LarguraPx(ByVal c As Integer) As Integer
            Return CInt(get_ColWidth(c) / TwipsPorPixel)
        End Function

        Private Function AlturaPx(ByVal r As Integer) As Integer
            Return CInt(AlturaTwips(r) / TwipsPorPixel)
        End Function

        ' Left of a column (top of a row) in pixels: the fixed ones from 0, the others after them counted
        ' from the first one shown.
        Private Shared Function Posicao(ByVal indice As Integer, ByVal fixas As Integer, ByVal primeira As Integer, ByVal tamanho As Func(Of Integer, Integer)) As Integer
            Dim p = 0
            For i = 0 To Math.Min(indice, fixas) - 1
                p += tamanho(i)
            Next
            If indice < fixas Then Return p
            For i = primeira To indice - 1
                p += tamanho(i)
            Next
            For i = indice To primeira - 1
                p -= tamanho(i)
            Next
            Return p
        End Function

        Private Function XDaColuna(ByVal c As Integer) As Integer
            Return Posicao(c, _fixedCols, _leftCol, AddressOf LarguraPx)
        End Function

        Private Function YDaLinha(ByVal r As Integer) As Integer
            Return Posicao(r, _fixedRows, _topRow, AddressOf AlturaPx)
        End Function

        Private Function AreaCelulas() As Rectangle
            If _barrasSujas Then AtualizarBarras()
            Dim area = ClientRectangle
            If _comBarraV Then area.Width -= barraV.Width
            If _comBarraH Then area.Height -= barraH.Height
            Return area
        End Function

        ' The rows (or columns) shown: the fixed ones, then from the first shown one while they fit.
        Private Function Visiveis(ByVal total As Integer, ByVal fixas As Integer, ByVal primeira As Integer,
                                  ByVal tamanho As Func(Of Integer, Integer), ByVal limite As Integer) As List(Of Integer)
            Dim lista As New List(Of Integer)
            Dim pos = 0
            For i = 0 To fixas - 1
                lista.Add(i)
                pos += tamanho(i)
            Next
            Dim j = primeira
            While j < total AndAlso pos < limite
                lista.Add(j)
                pos += tamanho(j)
                j += 1
            End While
            Return lista
        End Function

        Private Function CelulaEm(ByVal p As Point, ByRef r As Integer, ByRef c As Integer) As Boolean
            Dim area = AreaCelulas()
            r = -1
            c = -1
            For Each i In Visiveis(linhas.Count, _fixedRows, _topRow, AddressOf AlturaPx, area.Height)
                Dim y = YDaLinha(i)
                If p.Y >= y AndAlso p.Y < y + AlturaPx(i) Then r = i
            Next
            For Each i In Visiveis(colunas.Count, _fixedCols, _leftCol, AddressOf LarguraPx, area.Width)
                Dim x = XDaColuna(i)
                If p.X >= x AndAlso p.X < x + LarguraPx(i) Then c = i
            Next
            Return r >= 0 AndAlso c >= 0
        End Function

        ' How many rows from "primeira" on fit in the given height (at least one).
        Private Function QuantasCabem(ByVal primeira As Integer, ByVal total As Integer, ByVal tamanho As Func(Of Integer, Integer), ByVal espaco As Integer) As Integer
            Dim n = 0
            Dim pos = 0
            Dim i = primeira
            While i < total AndAlso pos + tamanho(i) <= espaco
                pos += tamanho(i)
                n += 1
                i += 1
            End While
            Return Math.Max(1, n)
        End Function

        ' Shows the scrollbars that the cells need and sets their range; run before the next use of the
        ' cells' area after a change, so that filling a grid cell by cell doesn't repeat it.
        Private Sub AtualizarBarras()
            _barrasSujas = False
            Dim alturaFixa = 0, alturaTotal = 0, larguraFixa = 0, larguraTotal = 0
            For i = 0 To linhas.Count - 1
                If i < _fixedRows Then alturaFixa += AlturaPx(i) Else alturaTotal += AlturaPx(i)
            Next
            For i = 0 To colunas.Count - 1
                If i < _fixedCols Then larguraFixa += LarguraPx(i) Else larguraTotal += LarguraPx(i)
            Next
            Dim permiteV = ScrollBars = ScrollBarsSettings.flexScrollBarVertical OrElse ScrollBars = ScrollBarsSettings.flexScrollBarBoth
            Dim permiteH = ScrollBars = ScrollBarsSettings.flexScrollBarHorizontal OrElse ScrollBars = ScrollBarsSettings.flexScrollBarBoth
            Dim precisaV = False, precisaH = False
            For passo = 1 To 2
                precisaV = permiteV AndAlso alturaTotal > ClientSize.Height - alturaFixa - If(precisaH, barraH.Height, 0)
                precisaH = permiteH AndAlso larguraTotal > ClientSize.Width - larguraFixa - If(precisaV, barraV.Width, 0)
            Next
            _comBarraV = precisaV
            _comBarraH = precisaH
            barraV.Visible = precisaV
            barraH.Visible = precisaH
            Dim area = AreaCelulas()
            If precisaV Then
                barraV.SetBounds(ClientSize.Width - barraV.Width, 0, barraV.Width, area.Height)
                barraV.Minimum = _fixedRows
                barraV.Maximum = Math.Max(_fixedRows, linhas.Count - 1)
                barraV.LargeChange = QuantasCabem(_topRow, linhas.Count, AddressOf AlturaPx, area.Height - alturaFixa)
                barraV.Value = Math.Max(barraV.Minimum, Math.Min(_topRow, barraV.Maximum))
            End If
            If precisaH Then
                barraH.SetBounds(0, ClientSize.Height - barraH.Height, area.Width, barraH.Height)
                barraH.Minimum = _fixedCols
                barraH.Maximum = Math.Max(_fixedCols, colunas.Count - 1)
                barraH.LargeChange = QuantasCabem(_leftCol, colunas.Count, AddressOf LarguraPx, area.Width - larguraFixa)
                barraH.Value = Math.Max(barraH.Minimum, Math.Min(_leftCol, barraH.Maximum))
            End If
        End Sub

        ' Scrolls so that the current cell is shown.
        Private Sub MostrarCelulaAtual()
            Dim area = AreaCelulas()
            If _row >= _fixedRows Then
                If _row < _topRow Then _topRow = _row
                While _topRow < _row AndAlso YDaLinha(_row) + AlturaPx(_row) > area.Height
                    _topRow += 1
                End While
            End If
            If _col >= _fixedCols Then
                If _col < _leftCol Then _leftCol = _col
                While _leftCol < _col AndAlso XDaColuna(_col) + LarguraPx(_col) > area.Width
                    _leftCol += 1
                End While
            End If
            Atualizar()
        End Sub

        Private Sub Atualizar()
            If Not _redraw OrElse _iniciando Then Return
            _barrasSujas = True
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            _alturaPadrao = Font.Height + 4
            Atualizar()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Atualizar()
        End Sub

#End Region

#Region "Pintura"

        Private Function FundoPadrao(ByVal r As Integer, ByVal c As Integer) As Color
            ' Fixed cells always take SystemColors.Control and the others BackColor; MSFlexGrid
            ' takes the colour of fixed cells from its BackColorFixed property.
            Return If(r < _fixedRows OrElse c < _fixedCols, SystemColors.Control, BackColor)
        End Function

        Private Function FonteDe(ByVal cel As Celula) As Font
            If cel.Negrito Is Nothing AndAlso cel.NomeFonte Is Nothing AndAlso cel.TamanhoFonte <= 0 Then Return Font
            Dim nome = If(cel.NomeFonte, Font.Name)
            Dim tamanho = If(cel.TamanhoFonte > 0, cel.TamanhoFonte, Font.SizeInPoints)
            Dim estilo = If(If(cel.Negrito, Font.Bold), Font.Style Or FontStyle.Bold, Font.Style And Not FontStyle.Bold)
            Dim chave = nome & "|" & tamanho & "|" & CInt(estilo)
            Dim f As Font = Nothing
            If Not fontes.TryGetValue(chave, f) Then
                f = New Font(nome, tamanho, estilo, GraphicsUnit.Point)
                fontes(chave) = f
            End If
            Return f
        End Function

        Private Function Selecionada(ByVal r As Integer, ByVal c As Integer) As Boolean
            If HighLight = HighLightSettings.flexHighlightNever Then Return False
            If HighLight = HighLightSettings.flexHighlightWithFocus AndAlso Not Focused Then Return False
            If r = _row AndAlso c = _col Then Return False
            Return r >= Math.Min(_row, _rowSel) AndAlso r <= Math.Max(_row, _rowSel) AndAlso
                   c >= Math.Min(_col, _colSel) AndAlso c <= Math.Max(_col, _colSel)
        End Function

        ' The block of cells that (r, c) is merged with: equal neighbours in a MergeRow row, else in a
        ' MergeCol column, never across the line between fixed and scrolling cells.
        Private Sub Bloco(ByVal r As Integer, ByVal c As Integer, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
            r1 = r : r2 = r : c1 = c : c2 = c
            ' Any setting other than flexMergeNever merges here as flexMergeFree does; in
            ' MSFlexGrid, flexMergeRestrictRows, flexMergeRestrictColumns and
            ' flexMergeRestrictBoth limit merging further by the cells to the left or above.
            If MergeCells = MergeCellsSettings.flexMergeNever Then Return
            Dim texto = linhas(r).Celulas(c).Texto
            If linhas(r).Mesclar Then
                While c1 - 1 >= 0 AndAlso (c1 - 1 < _fixedCols) = (c < _fixedCols) AndAlso linhas(r).Celulas(c1 - 1).Texto = texto
                    c1 -= 1
                End While
                While c2 + 1 < colunas.Count AndAlso (c2 + 1 < _fixedCols) = (c < _fixedCols) AndAlso linhas(r).Celulas(c2 + 1).Texto = texto
                    c2 += 1
                End While
            End If
            If c1 = c2 AndAlso colunas(c).Mesclar Then
                While r1 - 1 >= 0 AndAlso (r1 - 1 < _fixedRows) = (r < _fixedRows) AndAlso linhas(r1 - 1).Celulas(c).Texto = texto
                    r1 -= 1
                End While
                While r2 + 1 < linhas.Count AndAlso (r2 + 1 < _fixedRows) = (r < _fixedRows) AndAlso linhas(r2 + 1).Celulas(c).Texto = texto
                    r2 += 1
                End While
            End If
        End Sub

        Private Shared Function Formato(ByVal alinhamento As Short, ByVal texto As String) As TextFormatFlags
            If alinhamento = AlignmentSettings.flexAlignGeneral Then
                alinhamento = If(IsNumeric(texto), AlignmentSettings.flexAlignRightCenter, AlignmentSettings.flexAlignLeftCenter)
            End If
            ' Text is always drawn on a single line here; MSFlexGrid wraps it over several lines
            ' of the cell when WordWrap is True.
            Dim f = TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine Or TextFormatFlags.PreserveGraphicsClipping
            Select Case alinhamento \ 3
                Case 1 : f = f Or TextFormatFlags.HorizontalCenter
                Case 2 : f = f Or TextFormatFlags.Right
            End Select
            Select Case alinhamento Mod 3
                Case 0 : f = f Or TextFormatFlags.Top
                Case 1 : f = f Or TextFormatFlags.VerticalCenter
                Case 2 : f = f Or TextFormatFlags.Bottom
            End Select
            Return f
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            Dim area = AreaCelulas()
            g.Clear(SystemColors.AppWorkspace)
            Dim vLinhas = Visiveis(linhas.Count, _fixedRows, _topRow, AddressOf AlturaPx, area.Height)
            Dim vColunas = Visiveis(colunas.Count, _fixedCols, _leftCol, AddressOf LarguraPx, area.Width)
            Dim alturaFixa = If(_fixedRows > 0, YDaLinha(_fixedRows - 1) + AlturaPx(_fixedRows - 1), 0)
            Dim larguraFixa = If(_fixedCols > 0, XDaColuna(_fixedCols - 1) + LarguraPx(_fixedCols - 1), 0)
            Dim feitos As New HashSet(Of Long)
            ' Scrolling cells first, fixed ones last, each part clipped to its own area.
            For parte = 0 To 3
                Dim linhasFixas = (parte And 2) <> 0
                Dim colunasFixas = (parte And 1) <> 0
                Dim recorte = Rectangle.FromLTRB(If(colunasFixas, 0, larguraFixa), If(linhasFixas, 0, alturaFixa),
                                                 If(colunasFixas, larguraFixa, area.Right), If(linhasFixas, alturaFixa, area.Bottom))
                g.SetClip(Rectangle.Intersect(recorte, area))
                For Each r In vLinhas
                    If (r < _fixedRows) <> linhasFixas Then Continue For
                    For Each c In vColunas
                        If (c < _fixedCols) <> colunasFixas Then Continue For
                        Dim r1, c1, r2, c2 As Integer
                        Bloco(r, c, r1, c1, r2, c2)
                        If Not feitos.Add(CLng(r1) * 100000 + c1) Then Continue For
                        PintarBloco(g, r1, c1, r2, c2)
                    Next
                Next
            Next
            g.ResetClip()
            ' The focus rectangle is always the dotted one here; MSFlexGrid's FocusRect property
            ' chooses between none, light and heavy.
            If Focused AndAlso linhas.Count > 0 AndAlso colunas.Count > 0 AndAlso _row >= _fixedRows AndAlso _col >= _fixedCols Then
                Dim ret As New Rectangle(XDaColuna(_col), YDaLinha(_row), LarguraPx(_col), AlturaPx(_row))
                ret.Inflate(-1, -1)
                ControlPaint.DrawFocusRectangle(g, ret)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub PintarBloco(ByVal g As Graphics, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Dim x = XDaColuna(c1)
            Dim y = YDaLinha(r1)
            Dim ret As New Rectangle(x, y, XDaColuna(c2) + LarguraPx(c2) - x, YDaLinha(r2) + AlturaPx(r2) - y)
            If ret.Width <= 0 OrElse ret.Height <= 0 Then Return
            Dim cel = linhas(r1).Celulas(c1)
            Dim fixa = r1 < _fixedRows OrElse c1 < _fixedCols
            Dim marcada = Selecionada(r1, c1)
            ' Selected cells always take the system highlight colours here; MSFlexGrid takes them
            ' from BackColorSel and ForeColorSel.
            Dim fundo = If(marcada, SystemColors.Highlight, If(cel.CorFundo.IsEmpty, FundoPadrao(r1, c1), cel.CorFundo))
            Dim frente = If(marcada, SystemColors.HighlightText, If(cel.CorTexto.IsEmpty, ForeColor, cel.CorTexto))
            Using pincel As New SolidBrush(fundo)
                g.FillRectangle(pincel, ret)
            End Using
            ' Grid lines are always solid and drawn in these two colours here; MSFlexGrid sets
            ' them with GridColor, GridColorFixed, GridLines and GridLinesFixed.
            Using caneta As New Pen(If(fixa, SystemColors.ControlDark, Color.Silver))
                g.DrawLine(caneta, ret.Right - 1, ret.Top, ret.Right - 1, ret.Bottom - 1)
                g.DrawLine(caneta, ret.Left, ret.Bottom - 1, ret.Right - 1, ret.Bottom - 1)
            End Using
            If cel.Texto.Length > 0 Then
                Dim alinhamento = If(cel.Alinhamento >= 0, cel.Alinhamento, colunas(c1).Alinhamento)
                Dim texto = Rectangle.FromLTRB(ret.Left + 2, ret.Top + 1, ret.Right - 3, ret.Bottom - 2)
                TextRenderer.DrawText(g, cel.Texto, FonteDe(cel), texto, frente, Formato(alinhamento, cel.Texto))
            End If
        End Sub

#End Region

#Region "Mouse e teclado"

        Private Shared Function Modificadores() As Short
            Dim m = Control.ModifierKeys
            Return CShort(If((m And Keys.Shift) <> 0, 1, 0) Or If((m And Keys.Control) <> 0, 2, 0) Or If((m And Keys.Alt) <> 0, 4, 0))
        End Function

        ' The column whose right border is under x in a fixed row, for resizing, or -1.
        Private Function BordaDeColuna(ByVal p As Point) As Integer
            ' Only column borders can be dragged here; with flexResizeRows or flexResizeBoth,
            ' MSFlexGrid also lets the user drag row borders in the fixed columns.
            If AllowUserResizing <> AllowUserResizeSettings.flexResizeColumns AndAlso AllowUserResizing <> AllowUserResizeSettings.flexResizeBoth Then Return -1
            Dim r, c As Integer
            If Not CelulaEm(p, r, c) OrElse r >= _fixedRows Then Return -1
            If Math.Abs(XDaColuna(c) + LarguraPx(c) - p.X) <= 3 Then Return c
            If c > 0 AndAlso Math.Abs(XDaColuna(c) - p.X) <= 3 Then Return c - 1
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim r, c As Integer
            Dim dentro = CelulaEm(e.Location, r, c)
            _mouseRow = r
            _mouseCol = c
            ' Selection is always free here; MSFlexGrid's SelectionMode can limit it to whole rows
            ' or whole columns.
            If e.Button = MouseButtons.Left AndAlso dentro Then
                _colunaRedimensionada = BordaDeColuna(e.Location)
                If _colunaRedimensionada >= 0 Then
                ElseIf r >= _fixedRows AndAlso c >= _fixedCols Then
                    If (Control.ModifierKeys And Keys.Shift) <> 0 Then
                        _rowSel = r
                        _colSel = c
                        Atualizar()
                    Else
                        MudarCelula(r, c)
                        _selecionando = True
                    End If
                ElseIf r < _fixedRows AndAlso c >= _fixedCols AndAlso linhas.Count > _fixedRows Then
                    MudarCelula(_fixedRows, c)
                    _rowSel = linhas.Count - 1
                    Atualizar()
                ElseIf c < _fixedCols AndAlso r >= _fixedRows AndAlso colunas.Count > _fixedCols Then
                    MudarCelula(r, _fixedCols)
                    _colSel = colunas.Count - 1
                    Atualizar()
                End If
            End If
            Dim botao = If(e.Button = MouseButtons.Left, 1, If(e.Button = MouseButtons.Right, 2, If(e.Button = MouseButtons.Middle, 4, 0)))
            RaiseEvent MouseDownEvent(Me, New DMSFlexGridEvents_MouseDownEvent(CShort(botao), Modificadores(), e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _colunaRedimensionada >= 0 Then
                set_ColWidth(_colunaRedimensionada, Math.Max(0, e.X - XDaColuna(_colunaRedimensionada)) * TwipsPorPixel)
                Return
            End If
            Dim r, c As Integer
            CelulaEm(e.Location, r, c)
            _mouseRow = r
            _mouseCol = c
            Cursor = If(BordaDeColuna(e.Location) >= 0, Cursors.VSplit, Cursors.Default)
            If _selecionando AndAlso r >= _fixedRows AndAlso c >= _fixedCols AndAlso (r <> _rowSel OrElse c <> _colSel) Then
                _rowSel = r
                _colSel = c
                Atualizar()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _selecionando = False
            _colunaRedimensionada = -1
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            TopRow = _topRow - e.Delta \ 40
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DblClick(Me, e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim args As New DMSFlexGridEvents_KeyDownEvent(CShort(e.KeyCode), Modificadores())
            RaiseEvent KeyDownEvent(Me, args)
            If args.keyCode = 0 OrElse linhas.Count <= _fixedRows OrElse colunas.Count <= _fixedCols Then Return
            Dim pagina = QuantasCabem(_topRow, linhas.Count, AddressOf AlturaPx, AreaCelulas().Height - YDaLinha(_topRow))
            Dim r = If(e.Shift, _rowSel, _row)
            Dim c = If(e.Shift, _colSel, _col)
            Select Case e.KeyCode
                Case Keys.Up : r -= 1
                Case Keys.Down : r += 1
                Case Keys.Left : c -= 1
                Case Keys.Right : c += 1
                Case Keys.PageUp : r -= pagina
                Case Keys.PageDown : r += pagina
                Case Keys.Home : c = _fixedCols
                Case Keys.End : c = colunas.Count - 1
                Case Else : Return
            End Select
            r = Math.Max(_fixedRows, Math.Min(r, linhas.Count - 1))
            c = Math.Max(_fixedCols, Math.Min(c, colunas.Count - 1))
            If e.Shift Then
                _rowSel = r
                _colSel = c
            Else
                MudarCelula(r, c)
            End If
            MostrarCelulaAtual()
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim args As New DMSFlexGridEvents_KeyPressEvent(CShort(AscW(e.KeyChar)))
            RaiseEvent KeyPressEvent(Me, args)
            If args.keyAscii = 0 Then
                e.Handled = True
            Else
                e.KeyChar = ChrW(args.keyAscii)
            End If
        End Sub

#End Region

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
            _iniciando = True
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
            _iniciando = False
            Atualizar()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                For Each f In fontes.Values
                    f.Dispose()
                Next
                fontes.Clear()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
