' Stand-in for Excel's Worksheet (COM interop): Cells, Range, Columns, Name, Activate and SaveAs over a
' ClosedXML sheet.
Imports ClosedXML.Excel

Public Class Worksheet

    Private ReadOnly _pasta As Workbook
    Friend ReadOnly Planilha As IXLWorksheet
    Private _celulas As Range

    Friend Sub New(pasta As Workbook, planilha As IXLWorksheet)
        _pasta = pasta
        Me.Planilha = planilha
    End Sub

    ''' <summary>
    ''' Every cell of the sheet; Cells(row, column) counts from 1.
    ''' </summary>
    Public ReadOnly Property Cells As Range
        Get
            If _celulas Is Nothing Then _celulas = New Range(Planilha.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber))
            Return _celulas
        End Get
    End Property

    ''' <summary>
    ''' An address such as "A1:I20" or "B5", or the block between two addresses or cells.
    ''' </summary>
    Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Get
            Dim inicio = Endereco(Cell1)
            If Cell2 Is Nothing Then Return New Range(inicio)
            Dim fim = Endereco(Cell2)
            Return New Range(Planilha.Range(inicio.FirstCell().Address, fim.LastCell().Address))
        End Get
    End Property

    ''' <summary>
    ''' Columns by letters ("A:I", "C") or by number.
    ''' </summary>
    Public ReadOnly Property Columns(Optional Index As Object = Nothing) As Range
        Get
            If Index Is Nothing Then Return Cells
            Dim letras As String = If(TypeOf Index Is String, CStr(Index), XLHelper.GetColumnLetterFromNumber(CInt(Index)))
            Dim partes = letras.Split(":"c)
            Return New Range(Planilha.Range(partes(0) & "1:" & partes(partes.Length - 1) & XLHelper.MaxRowNumber))
        End Get
    End Property

    Public Property Name As String
        Get
            Return Planilha.Name
        End Get
        Set(value As String)
            ' ClosedXML refuses a name that another sheet of the book holds, as Excel does.
            Planilha.Name = value
        End Set
    End Property

    Public Sub Activate()
        For Each outra In Planilha.Workbook.Worksheets
            outra.TabActive = False
            outra.TabSelected = False
        Next
        Planilha.SetTabActive().SetTabSelected()
    End Sub

    ''' <summary>
    ''' Saves the whole workbook, as Excel does.
    ''' </summary>
    Public Sub SaveAs(Filename As String, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                      Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                      Optional CreateBackup As Object = Nothing, Optional AddToMru As Object = Nothing,
                      Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                      Optional Local As Object = Nothing)
        _pasta.SaveAs(Filename)
    End Sub

    Private Function Endereco(celula As Object) As IXLRange
        If TypeOf celula Is Range Then Return CType(celula, Range).Intervalo
        Return Planilha.Range(CStr(celula))
    End Function

End Class
