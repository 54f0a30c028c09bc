' Stand-in for Excel's Application (COM, not to be had here): New, Workbooks.Add and Quit. No Excel
' process runs; each workbook lives in memory until its SaveAs writes it.
Public Class Application

    Public ReadOnly Property Workbooks As New Workbooks()

    ' Kept only: no Excel here asks anything.
    Public Property DisplayAlerts As Boolean = True

    ''' <summary>
    ''' Ends the session: the open workbooks are dropped unsaved, as Excel drops them when its
    ''' alerts are off.
    ''' </summary>
    Public Sub Quit()
        Workbooks.Fechar()
    End Sub

End Class

Public Class Workbooks

    Private ReadOnly _abertas As New List(Of Workbook)

    ''' <summary>
    ''' A new workbook with one sheet, as a new workbook in Excel; no template is read.
    ''' </summary>
    Public Function Add(Optional Template As Object = Nothing) As Workbook
        Dim pasta As New Workbook(Me)
        _abertas.Add(pasta)
        Return pasta
    End Function

    Friend Sub Remover(pasta As Workbook)
        _abertas.Remove(pasta)
    End Sub

    Friend Sub Fechar()
        For Each pasta In _abertas.ToList()
            pasta.Close()
        Next
    End Sub

End Class
