' Stand-in for GemBox.Spreadsheet's ExcelWorksheetCollection: Add(name) and Item(index) over ClosedXML sheets.
Imports ClosedXML.Excel

Public Class ExcelWorksheetCollection

    Private ReadOnly _pasta As XLWorkbook
    Private ReadOnly _planilhas As New List(Of ExcelWorksheet)

    Friend Sub New(pasta As XLWorkbook)
        _pasta = pasta
    End Sub

    Public Function Add(name As String) As ExcelWorksheet
        Dim planilha As New ExcelWorksheet(_pasta.Worksheets.Add(name))
        _planilhas.Add(planilha)
        Return planilha
    End Function

    ''' <summary>
    ''' Item reaches only sheets added through Add, while GemBox's collection indexes every sheet in
    ''' the workbook.
    ''' </summary>
    Default Public ReadOnly Property Item(index As Integer) As ExcelWorksheet
        Get
            Return _planilhas(index)
        End Get
    End Property

End Class
