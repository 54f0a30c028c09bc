' Stand-in for Excel's Workbook and its Sheets collection (COM interop): sheets kept in a ClosedXML
' workbook; SaveAs writes it as .xlsx to the path given, whatever format the caller names.
Imports System.IO
Imports ClosedXML.Excel

Public Class Workbook

    Private ReadOnly _colecao As Workbooks
    Friend ReadOnly Pasta As New XLWorkbook()
    Friend Criadas As Integer

    Friend Sub New(colecao As Workbooks)
        _colecao = colecao
        Worksheets = New Sheets(Me)
        Worksheets.Add()
    End Sub

    Public ReadOnly Property Worksheets As Sheets

    Public ReadOnly Property Sheets As Sheets
        Get
            Return Worksheets
        End Get
    End Property

    Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                      Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                      Optional CreateBackup As Object = Nothing, Optional AccessMode As Object = Nothing,
                      Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing,
                      Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                      Optional Local As Object = Nothing)
        ' ClosedXML refuses a name ending in .xls, and a later save of the same book reads the
        ' stream of the one before, so the stream stays open.
        Dim dados As New MemoryStream()
        Pasta.SaveAs(dados)
        File.WriteAllBytes(CStr(Filename), dados.ToArray())
    End Sub

    Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
        _colecao.Remover(Me)
    End Sub

End Class

Public Class Sheets

    Private ReadOnly _pasta As Workbook
    Private ReadOnly _planilhas As New List(Of Worksheet)

    Friend Sub New(pasta As Workbook)
        _pasta = pasta
    End Sub

    ''' <summary>
    ''' With no Before or After the new sheet goes before the active one and becomes active. Names
    ''' follow Excel's in Portuguese: Planilha1, Planilha2 …
    ''' </summary>
    Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing,
                        Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
        Dim posicao As Integer = 1
        Dim ativa = _planilhas.FirstOrDefault(Function(p) p.Planilha.TabActive)
        If TypeOf Before Is Worksheet Then
            posicao = CType(Before, Worksheet).Planilha.Position
        ElseIf TypeOf After Is Worksheet Then
            posicao = CType(After, Worksheet).Planilha.Position + 1
        ElseIf ativa IsNot Nothing Then
            posicao = ativa.Planilha.Position
        End If
        _pasta.Criadas += 1
        Dim nova As New Worksheet(_pasta, _pasta.Pasta.Worksheets.Add("Planilha" & _pasta.Criadas, posicao))
        _planilhas.Add(nova)
        nova.Activate()
        Return nova
    End Function

    ''' <summary>
    ''' By position (1 is the first tab) or by name.
    ''' </summary>
    Default Public ReadOnly Property Item(Index As Object) As Object
        Get
            If TypeOf Index Is String Then
                Return _planilhas.First(Function(p) p.Name = CStr(Index))
            End If
            Return _planilhas.First(Function(p) p.Planilha.Position = CInt(Index))
        End Get
    End Property

End Class
