' Stand-in for GemBox.Spreadsheet's ExcelWorksheet, ExcelCell, ExcelColumn and their styles: zero-based
' rows and columns over a ClosedXML sheet. Callers use the sheet late-bound, so every name is public.
Imports ClosedXML.Excel

Public Class ExcelWorksheet

    Private ReadOnly _planilha As IXLWorksheet

    Friend Sub New(planilha As IXLWorksheet)
        _planilha = planilha
        Cells = New CellRange(planilha)
        Columns = New ExcelColumnCollection(planilha)
    End Sub

    Public ReadOnly Property Cells As CellRange
    Public ReadOnly Property Columns As ExcelColumnCollection

    ''' <summary>
    ''' The number of columns up to the last one that holds a value.
    ''' </summary>
    Public Function CalculateMaxUsedColumns() As Integer
        Dim ultima = _planilha.LastColumnUsed()
        Return If(ultima Is Nothing, 0, ultima.ColumnNumber())
    End Function

End Class

Public Class CellRange

    Private ReadOnly _planilha As IXLWorksheet

    Friend Sub New(planilha As IXLWorksheet)
        _planilha = planilha
    End Sub

    Default Public ReadOnly Property Item(row As Integer, column As Integer) As ExcelCell
        Get
            Return New ExcelCell(_planilha.Cell(row + 1, column + 1))
        End Get
    End Property

End Class

Public Class ExcelCell

    Private ReadOnly _celula As IXLCell

    Friend Sub New(celula As IXLCell)
        _celula = celula
        Style = New CellStyle(celula.Style)
    End Sub

    Public ReadOnly Property Style As CellStyle

    Public Property Value As Object
        Get
            ' Every value comes back as its text, a number or date as a string, unlike GemBox,
            ' whose Value gives the number or DateTime stored; a blank cell gives Nothing.
            Return If(_celula.Value.IsBlank, Nothing, _celula.Value.ToString())
        End Get
        Set(value As Object)
            _celula.Value = If(value Is Nothing OrElse IsDBNull(value), Blank.Value, XLCellValue.FromObject(value, Nothing))
        End Set
    End Property

End Class

Public Class ExcelColumnCollection

    Private ReadOnly _planilha As IXLWorksheet

    Friend Sub New(planilha As IXLWorksheet)
        _planilha = planilha
    End Sub

    Default Public ReadOnly Property Item(index As Integer) As ExcelColumn
        Get
            Return New ExcelColumn(_planilha.Column(index + 1))
        End Get
    End Property

End Class

Public Class ExcelColumn

    Private ReadOnly _coluna As IXLColumn

    Friend Sub New(coluna As IXLColumn)
        _coluna = coluna
        Style = New CellStyle(coluna.Style)
    End Sub

    Public ReadOnly Property Style As CellStyle

    ''' <summary>
    ''' Widens the column to the values it holds now.
    ''' </summary>
    Public Sub AutoFit()
        _coluna.AdjustToContents()
    End Sub

End Class

Public Class CellStyle

    Private ReadOnly _estilo As IXLStyle

    Friend Sub New(estilo As IXLStyle)
        _estilo = estilo
        Font = New ExcelFont(estilo.Font)
    End Sub

    Public ReadOnly Property Font As ExcelFont

    Public Property NumberFormat As String
        Get
            Return _estilo.NumberFormat.Format
        End Get
        Set(value As String)
            _estilo.NumberFormat.Format = value
        End Set
    End Property

End Class

Public Class ExcelFont

    Public Const BoldWeight As Integer = 700
    Private Const PesoNormal As Integer = 400

    Private ReadOnly _fonte As IXLFont

    Friend Sub New(fonte As IXLFont)
        _fonte = fonte
    End Sub

    Public Property Weight As Integer
        Get
            Return If(_fonte.Bold, BoldWeight, PesoNormal)
        End Get
        Set(value As Integer)
            ' Only bold or not is kept: 600 reads back as 400 and 800 as 700, whereas GemBox keeps
            ' the weight set.
            _fonte.Bold = value >= BoldWeight
        End Set
    End Property

End Class
