' Stand-in for Excel's Range, Borders, Border, Interior and Font (COM interop) over a ClosedXML range.
Imports ClosedXML.Excel

Public Class Range

    Friend ReadOnly Intervalo As IXLRange

    Friend Sub New(intervalo As IXLRange)
        Me.Intervalo = intervalo
    End Sub

    Public ReadOnly Property Borders As Borders
        Get
            Return New Borders(Intervalo)
        End Get
    End Property

    Public ReadOnly Property Interior As Interior
        Get
            Return New Interior(Intervalo.Style)
        End Get
    End Property

    Public ReadOnly Property Font As Font
        Get
            Return New Font(Intervalo.Style.Font)
        End Get
    End Property

    ''' <summary>
    ''' The cell at row and column counted from 1 within the range: read, it is that cell's Range;
    ''' assigned, it takes the value.
    ''' </summary>
    Default Public Property Item(RowIndex As Object, ColumnIndex As Object) As Object
        Get
            Return New Range(Celula(RowIndex, ColumnIndex).AsRange())
        End Get
        Set(value As Object)
            Celula(RowIndex, ColumnIndex).Value = ValorCelula(value)
        End Set
    End Property

    ''' <summary>
    ''' Read: the first cell's value (Nothing when empty). Assigned: every cell of the range.
    ''' </summary>
    Public Property Value As Object
        Get
            ' For a range of more than one cell, Excel returns a two-dimensional array of the
            ' values; this stub returns only the first cell's value.
            Dim v = Intervalo.FirstCell().Value
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Number : Return v.GetNumber()
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.DateTime : Return v.GetDateTime()
                Case Else : Return v.ToString()
            End Select
        End Get
        Set(value As Object)
            Intervalo.Value = ValorCelula(value)
        End Set
    End Property

    Public ReadOnly Property EntireColumn As Range
        Get
            Dim planilha = Intervalo.Worksheet
            Return New Range(planilha.Range(1, Intervalo.RangeAddress.FirstAddress.ColumnNumber,
                                            XLHelper.MaxRowNumber, Intervalo.RangeAddress.LastAddress.ColumnNumber))
        End Get
    End Property

    ''' <summary>
    ''' Widens the range's columns to the values they hold.
    ''' </summary>
    Public Function AutoFit() As Object
        ' Excel raises an error unless the range is made of whole rows or whole columns; here any
        ' range works, and only its columns are widened.
        Intervalo.Worksheet.Columns(Intervalo.RangeAddress.FirstAddress.ColumnNumber,
                                    Intervalo.RangeAddress.LastAddress.ColumnNumber).AdjustToContents()
        Return True
    End Function

    Private Function Celula(linha As Object, coluna As Object) As IXLCell
        ' CInt means that a column given by letters, as Excel accepts in Cells(1, "A"), throws
        ' here.
        Return Intervalo.Cell(CInt(linha), CInt(coluna))
    End Function

    Private Shared Function ValorCelula(valor As Object) As XLCellValue
        If valor Is Nothing OrElse IsDBNull(valor) Then Return Blank.Value
        Return XLCellValue.FromObject(valor, Nothing)
    End Function

End Class

Public Class Borders

    Private ReadOnly _intervalo As IXLRange

    Friend Sub New(intervalo As IXLRange)
        _intervalo = intervalo
    End Sub

    Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
        Get
            Return New Border(_intervalo, Index)
        End Get
    End Property

End Class

''' <summary>
''' One edge (or the inner lines) of a range. LineStyle and Weight are applied to the cells as they
''' are set; ColorIndex and TintAndShade are kept (the lines stay in the automatic colour).
''' </summary>
Public Class Border

    Private ReadOnly _intervalo As IXLRange
    Private ReadOnly _indice As XlBordersIndex
    Private _estilo As Object = XlLineStyle.xlContinuous
    Private _peso As Object = XlBorderWeight.xlThin

    Friend Sub New(intervalo As IXLRange, indice As XlBordersIndex)
        _intervalo = intervalo
        _indice = indice
    End Sub

    Public Property LineStyle As Object
        Get
            Return _estilo
        End Get
        Set(value As Object)
            _estilo = value
            Aplicar()
        End Set
    End Property

    Public Property Weight As Object
        Get
            Return _peso
        End Get
        Set(value As Object)
            _peso = value
            Aplicar()
        End Set
    End Property

    Public Property ColorIndex As Object
    Public Property TintAndShade As Object

    Private Sub Aplicar()
        ' Only double and thin lines come out: Weight never changes the line, and any other style
        ' gives a thin line, including xlLineStyleNone, which removes the border in Excel.
        Dim estilo = If(CInt(_estilo) = XlLineStyle.xlDouble, XLBorderStyleValues.Double, XLBorderStyleValues.Thin)
        Select Case _indice
            Case XlBordersIndex.xlEdgeLeft
                _intervalo.FirstColumn().Style.Border.LeftBorder = estilo
            Case XlBordersIndex.xlEdgeRight
                _intervalo.LastColumn().Style.Border.RightBorder = estilo
            Case XlBordersIndex.xlEdgeTop
                _intervalo.FirstRow().Style.Border.TopBorder = estilo
            Case XlBordersIndex.xlEdgeBottom
                _intervalo.LastRow().Style.Border.BottomBorder = estilo
            Case XlBordersIndex.xlInsideVertical
                For Each coluna In _intervalo.Columns().Skip(1)
                    coluna.Style.Border.LeftBorder = estilo
                Next
            Case XlBordersIndex.xlInsideHorizontal
                For Each linha In _intervalo.Rows().Skip(1)
                    linha.Style.Border.TopBorder = estilo
                Next
        End Select
    End Sub

End Class

''' <summary>
''' Color takes a System.Drawing.Color or an OLE colour number.
''' </summary>
Public Class Interior

    Private ReadOnly _estilo As IXLStyle

    Friend Sub New(estilo As IXLStyle)
        _estilo = estilo
    End Sub

    Public Property Color As Object
        Get
            Return ColorTranslator.ToOle(_estilo.Fill.BackgroundColor.Color)
        End Get
        Set(value As Object)
            _estilo.Fill.BackgroundColor = XLColor.FromColor(Cor(value))
        End Set
    End Property

    Friend Shared Function Cor(valor As Object) As System.Drawing.Color
        If TypeOf valor Is System.Drawing.Color Then Return CType(valor, System.Drawing.Color)
        Return ColorTranslator.FromOle(CInt(valor))
    End Function

End Class

Public Class Font

    Private ReadOnly _fonte As IXLFont

    Friend Sub New(fonte As IXLFont)
        _fonte = fonte
    End Sub

    Public Property Color As Object
        Get
            Return ColorTranslator.ToOle(_fonte.FontColor.Color)
        End Get
        Set(value As Object)
            _fonte.FontColor = XLColor.FromColor(Interior.Cor(value))
        End Set
    End Property

    Public Property Size As Object
        Get
            Return _fonte.FontSize
        End Get
        Set(value As Object)
            _fonte.FontSize = CDbl(value)
        End Set
    End Property

    Public Property Name As Object
        Get
            Return _fonte.FontName
        End Get
        Set(value As Object)
            _fonte.FontName = CStr(value)
        End Set
    End Property

    Public Property Bold As Object
        Get
            Return _fonte.Bold
        End Get
        Set(value As Object)
            _fonte.Bold = CBool(value)
        End Set
    End Property

End Class
