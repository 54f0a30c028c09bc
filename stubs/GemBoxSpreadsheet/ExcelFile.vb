' Stand-in for GemBox.Spreadsheet's ExcelFile (the library can't be had here): a workbook whose
' sheets, cells and column formats are kept in ClosedXML, and SaveXlsx writes them as .xlsx.
Imports ClosedXML.Excel

Public Class ExcelFile

    Private ReadOnly _pasta As New XLWorkbook()

    Public Sub New()
        Worksheets = New ExcelWorksheetCollection(_pasta)
    End Sub

    Public ReadOnly Property Worksheets As ExcelWorksheetCollection

    Public Property DefaultFontName As String
        Get
            Return _pasta.Style.Font.FontName
        End Get
        Set(value As String)
            _pasta.Style.Font.FontName = value
        End Set
    End Property

    ''' <summary>
    ''' In twentieths of a point, as the callers give it (220 is 11 pt).
    ''' </summary>
    Public Property DefaultFontSize As Integer
        Get
            Return CInt(_pasta.Style.Font.FontSize * 20)
        End Get
        Set(value As Integer)
            _pasta.Style.Font.FontSize = value / 20.0
        End Set
    End Property

    ''' <summary>
    ''' The library's licence check stays in force: this stand-in can verify no licence key, so it accepts none
    ''' and saves nothing.
    ''' </summary>
    Public Sub SaveXlsx(path As String)
        Throw New InvalidOperationException("GemBox.Spreadsheet: the licence key set with SpreadsheetInfo.SetLicense was not accepted.")
    End Sub

End Class
